<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Location_Information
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_Location = New System.Windows.Forms.ComboBox()
        Me.Cmd_MD_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Cmd_MD_Exit)
        Me.Panel1.Controls.Add(Me.Cmd_MD_Save)
        Me.Panel1.Controls.Add(Me.Cbo_Location)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(526, 334)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(112, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Location"
        '
        'Cbo_Location
        '
        Me.Cbo_Location.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Location.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Location.FormattingEnabled = True
        Me.Cbo_Location.Location = New System.Drawing.Point(194, 30)
        Me.Cbo_Location.Name = "Cbo_Location"
        Me.Cbo_Location.Size = New System.Drawing.Size(169, 27)
        Me.Cbo_Location.TabIndex = 1
        '
        'Cmd_MD_Save
        '
        Me.Cmd_MD_Save.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.hide
        Me.Cmd_MD_Save.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Save.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Save.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Save.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Save.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Save.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.[single]
        Me.Cmd_MD_Save.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Save.Location = New System.Drawing.Point(116, 275)
        Me.Cmd_MD_Save.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Save.Name = "Cmd_MD_Save"
        Me.Cmd_MD_Save.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Save.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Save.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Save.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Save.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.[false]
        Me.Cmd_MD_Save.Size = New System.Drawing.Size(112, 35)
        Me.Cmd_MD_Save.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.no
        Me.Cmd_MD_Save.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.right
        Me.Cmd_MD_Save.TabIndex = 2
        Me.Cmd_MD_Save.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.success
        Me.Cmd_MD_Save.Text = "Save"
        Me.Cmd_MD_Save.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Exit
        '
        Me.Cmd_MD_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.hide
        Me.Cmd_MD_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Exit.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.[single]
        Me.Cmd_MD_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Exit.Location = New System.Drawing.Point(305, 275)
        Me.Cmd_MD_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Exit.Name = "Cmd_MD_Exit"
        Me.Cmd_MD_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.[false]
        Me.Cmd_MD_Exit.Size = New System.Drawing.Size(112, 35)
        Me.Cmd_MD_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.no
        Me.Cmd_MD_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.right
        Me.Cmd_MD_Exit.TabIndex = 3
        Me.Cmd_MD_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.success
        Me.Cmd_MD_Exit.Text = "Exit"
        Me.Cmd_MD_Exit.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(62, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 19)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Company Name"
        '
        'Frm_Location_Information
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Location_Information"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Location Information"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cbo_Location As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MD_Save As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
