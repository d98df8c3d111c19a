<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Appointment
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbl_Date_Time = New System.Windows.Forms.Label()
        Me.lbl_Service_Provider = New System.Windows.Forms.Label()
        Me.lbl_Service_Name = New System.Windows.Forms.Label()
        Me.lbl_Customer_Name = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Confirm = New ThinkSoftLib001.ThinkSoftLib001()
        Me.MB_Cmd_Cancel = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(262, 166)
        Me.Panel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(158, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Date And Time"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(254, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Service Provider Name :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(162, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Service Name :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Customer Name :"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lbl_Date_Time)
        Me.Panel2.Controls.Add(Me.lbl_Service_Provider)
        Me.Panel2.Controls.Add(Me.lbl_Service_Name)
        Me.Panel2.Controls.Add(Me.lbl_Customer_Name)
        Me.Panel2.Location = New System.Drawing.Point(280, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(500, 166)
        Me.Panel2.TabIndex = 1
        '
        'lbl_Date_Time
        '
        Me.lbl_Date_Time.AutoSize = True
        Me.lbl_Date_Time.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Date_Time.Location = New System.Drawing.Point(13, 122)
        Me.lbl_Date_Time.Name = "lbl_Date_Time"
        Me.lbl_Date_Time.Size = New System.Drawing.Size(52, 24)
        Me.lbl_Date_Time.TabIndex = 4
        Me.lbl_Date_Time.Text = "XXX"
        '
        'lbl_Service_Provider
        '
        Me.lbl_Service_Provider.AutoSize = True
        Me.lbl_Service_Provider.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Service_Provider.Location = New System.Drawing.Point(13, 85)
        Me.lbl_Service_Provider.Name = "lbl_Service_Provider"
        Me.lbl_Service_Provider.Size = New System.Drawing.Size(52, 24)
        Me.lbl_Service_Provider.TabIndex = 3
        Me.lbl_Service_Provider.Text = "XXX"
        '
        'lbl_Service_Name
        '
        Me.lbl_Service_Name.AutoSize = True
        Me.lbl_Service_Name.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Service_Name.Location = New System.Drawing.Point(13, 48)
        Me.lbl_Service_Name.Name = "lbl_Service_Name"
        Me.lbl_Service_Name.Size = New System.Drawing.Size(52, 24)
        Me.lbl_Service_Name.TabIndex = 2
        Me.lbl_Service_Name.Text = "XXX"
        '
        'lbl_Customer_Name
        '
        Me.lbl_Customer_Name.AutoSize = True
        Me.lbl_Customer_Name.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Customer_Name.Location = New System.Drawing.Point(13, 11)
        Me.lbl_Customer_Name.Name = "lbl_Customer_Name"
        Me.lbl_Customer_Name.Size = New System.Drawing.Size(52, 24)
        Me.lbl_Customer_Name.TabIndex = 1
        Me.lbl_Customer_Name.Text = "XXX"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Cmd_MB_Confirm)
        Me.Panel3.Controls.Add(Me.MB_Cmd_Cancel)
        Me.Panel3.Location = New System.Drawing.Point(12, 184)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(768, 60)
        Me.Panel3.TabIndex = 2
        '
        'Cmd_MB_Confirm
        '
        Me.Cmd_MB_Confirm.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Confirm.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Confirm.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Confirm.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Confirm.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Confirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Confirm.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Confirm.GlowingingSpeed = 50
        Me.Cmd_MB_Confirm.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Confirm.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Confirm.Location = New System.Drawing.Point(598, 7)
        Me.Cmd_MB_Confirm.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Confirm.Name = "Cmd_MB_Confirm"
        Me.Cmd_MB_Confirm.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Confirm.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Confirm.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Confirm.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Confirm.Radius = 30
        Me.Cmd_MB_Confirm.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.True
        Me.Cmd_MB_Confirm.Size = New System.Drawing.Size(139, 46)
        Me.Cmd_MB_Confirm.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.False
        Me.Cmd_MB_Confirm.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Whole
        Me.Cmd_MB_Confirm.TabIndex = 74
        Me.Cmd_MB_Confirm.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.True
        Me.Cmd_MB_Confirm.Text = "Confirm"
        Me.Cmd_MB_Confirm.UseVisualStyleBackColor = True
        '
        'MB_Cmd_Cancel
        '
        Me.MB_Cmd_Cancel.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.MB_Cmd_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.MB_Cmd_Cancel.BaseColor = System.Drawing.Color.YellowGreen
        Me.MB_Cmd_Cancel.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.MB_Cmd_Cancel.FlatAppearance.BorderSize = 0
        Me.MB_Cmd_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Cmd_Cancel.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MB_Cmd_Cancel.GlowingingSpeed = 50
        Me.MB_Cmd_Cancel.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.MB_Cmd_Cancel.ImageSize = New System.Drawing.Size(24, 24)
        Me.MB_Cmd_Cancel.Location = New System.Drawing.Point(26, 7)
        Me.MB_Cmd_Cancel.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.MB_Cmd_Cancel.Name = "MB_Cmd_Cancel"
        Me.MB_Cmd_Cancel.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.MB_Cmd_Cancel.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.MB_Cmd_Cancel.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Cancel.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Cancel.Radius = 30
        Me.MB_Cmd_Cancel.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.True
        Me.MB_Cmd_Cancel.Size = New System.Drawing.Size(139, 46)
        Me.MB_Cmd_Cancel.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.False
        Me.MB_Cmd_Cancel.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Whole
        Me.MB_Cmd_Cancel.TabIndex = 73
        Me.MB_Cmd_Cancel.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.True
        Me.MB_Cmd_Cancel.Text = "Cancel"
        Me.MB_Cmd_Cancel.UseVisualStyleBackColor = True
        '
        'Frm_Appointment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(781, 259)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Appointment"
        Me.Text = "Appointment"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbl_Customer_Name As System.Windows.Forms.Label
    Friend WithEvents lbl_Date_Time As System.Windows.Forms.Label
    Friend WithEvents lbl_Service_Provider As System.Windows.Forms.Label
    Friend WithEvents lbl_Service_Name As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Confirm As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents MB_Cmd_Cancel As ThinkSoftLib001.ThinkSoftLib001
End Class
