<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Selection_DownLoad_UpLoad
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
        Me.Cmd_MB_Upload = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Download = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Upload)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Download)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(472, 236)
        Me.Panel1.TabIndex = 0
        '
        'Cmd_MB_Upload
        '
        Me.Cmd_MB_Upload.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Down
        Me.Cmd_MB_Upload.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Upload.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Upload.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Upload.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Upload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Upload.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Upload.GlowingingSpeed = 50
        Me.Cmd_MB_Upload.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Middle
        Me.Cmd_MB_Upload.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Upload.Location = New System.Drawing.Point(271, 25)
        Me.Cmd_MB_Upload.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Upload.Name = "Cmd_MB_Upload"
        Me.Cmd_MB_Upload.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Upload.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Upload.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Upload.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Upload.Radius = 20
        Me.Cmd_MB_Upload.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.One_Color
        Me.Cmd_MB_Upload.Size = New System.Drawing.Size(176, 89)
        Me.Cmd_MB_Upload.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Upload.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Right
        Me.Cmd_MB_Upload.TabIndex = 42
        Me.Cmd_MB_Upload.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Yes
        Me.Cmd_MB_Upload.Text = "Upload Sales"
        Me.Cmd_MB_Upload.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Download
        '
        Me.Cmd_MB_Download.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Down
        Me.Cmd_MB_Download.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Download.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Download.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Download.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Download.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Download.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Download.GlowingingSpeed = 50
        Me.Cmd_MB_Download.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Middle
        Me.Cmd_MB_Download.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Download.Location = New System.Drawing.Point(25, 25)
        Me.Cmd_MB_Download.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Download.Name = "Cmd_MB_Download"
        Me.Cmd_MB_Download.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Download.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Download.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Download.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Download.Radius = 20
        Me.Cmd_MB_Download.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.One_Color
        Me.Cmd_MB_Download.Size = New System.Drawing.Size(176, 89)
        Me.Cmd_MB_Download.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Download.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Right
        Me.Cmd_MB_Download.TabIndex = 41
        Me.Cmd_MB_Download.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Yes
        Me.Cmd_MB_Download.Text = "Download Master"
        Me.Cmd_MB_Download.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Down
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Red
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Middle
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(146, 133)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 20
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.One_Color
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(176, 89)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Right
        Me.Cmd_MB_Exit.TabIndex = 43
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Yes
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Selection_DownLoad_UpLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(496, 277)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Selection_DownLoad_UpLoad"
        Me.Text = "Select action"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Download As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Upload As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
