<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MCB_Message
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
        Me.Cmd_MB_OK = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_Message = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cmd_MB_OK
        '
        Me.Cmd_MB_OK.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Down
        Me.Cmd_MB_OK.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_OK.BaseColor = System.Drawing.Color.Black
        Me.Cmd_MB_OK.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_OK.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_OK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_OK.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_OK.GlowingingSpeed = 5000
        Me.Cmd_MB_OK.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.All
        Me.Cmd_MB_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_OK.Location = New System.Drawing.Point(223, 326)
        Me.Cmd_MB_OK.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_OK.Name = "Cmd_MB_OK"
        Me.Cmd_MB_OK.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_OK.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_OK.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_OK.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_OK.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.No
        Me.Cmd_MB_OK.Size = New System.Drawing.Size(138, 38)
        Me.Cmd_MB_OK.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Yes
        Me.Cmd_MB_OK.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.Cmd_MB_OK.TabIndex = 2
        Me.Cmd_MB_OK.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_OK.Text = "OK"
        Me.Cmd_MB_OK.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lbl_Message)
        Me.Panel1.Location = New System.Drawing.Point(3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(569, 318)
        Me.Panel1.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoEllipsis = True
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gold
        Me.Label2.Location = New System.Drawing.Point(0, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(568, 103)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "SERVER-> TREAT AS SERVER ONLY, All Master will be created at SERVER and Transactio" & _
    "n will be at CLIENT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gold
        Me.Label1.Location = New System.Drawing.Point(0, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(568, 103)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "CLIENT--> TREAT AS CLIENT ONLY ALL Master Controlled by SERVER"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Message
        '
        Me.lbl_Message.AutoEllipsis = True
        Me.lbl_Message.BackColor = System.Drawing.Color.Black
        Me.lbl_Message.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Message.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Message.ForeColor = System.Drawing.Color.Gold
        Me.lbl_Message.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(568, 103)
        Me.lbl_Message.TabIndex = 4
        Me.lbl_Message.Text = "LOCAL ---> Work (SERVER+CLIENT) FULL APPLICATION OPEN"
        Me.lbl_Message.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MCB_Message
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 376)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Cmd_MB_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MCB_Message"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cmd_MB_OK As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_Message As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
