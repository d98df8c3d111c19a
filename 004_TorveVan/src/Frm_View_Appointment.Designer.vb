<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_View_Appointment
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
        Me.Txt_ServiceP = New System.Windows.Forms.TextBox()
        Me.Txt_Service = New System.Windows.Forms.TextBox()
        Me.Txt_Customer_Detail = New System.Windows.Forms.TextBox()
        Me.Txt_Date_And_Time = New System.Windows.Forms.TextBox()
        Me.Txt_App_ID = New System.Windows.Forms.TextBox()
        Me.Txt_Notes = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Done = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Delete = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Txt_Combo_Single = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Txt_Combo_Single)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Txt_ServiceP)
        Me.Panel1.Controls.Add(Me.Txt_Service)
        Me.Panel1.Controls.Add(Me.Txt_Customer_Detail)
        Me.Panel1.Controls.Add(Me.Txt_Date_And_Time)
        Me.Panel1.Controls.Add(Me.Txt_App_ID)
        Me.Panel1.Controls.Add(Me.Txt_Notes)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(542, 397)
        Me.Panel1.TabIndex = 0
        '
        'Txt_ServiceP
        '
        Me.Txt_ServiceP.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ServiceP.Location = New System.Drawing.Point(208, 236)
        Me.Txt_ServiceP.Name = "Txt_ServiceP"
        Me.Txt_ServiceP.ReadOnly = True
        Me.Txt_ServiceP.Size = New System.Drawing.Size(326, 29)
        Me.Txt_ServiceP.TabIndex = 44
        '
        'Txt_Service
        '
        Me.Txt_Service.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Service.Location = New System.Drawing.Point(208, 147)
        Me.Txt_Service.Name = "Txt_Service"
        Me.Txt_Service.ReadOnly = True
        Me.Txt_Service.Size = New System.Drawing.Size(326, 29)
        Me.Txt_Service.TabIndex = 43
        '
        'Txt_Customer_Detail
        '
        Me.Txt_Customer_Detail.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Customer_Detail.Location = New System.Drawing.Point(208, 103)
        Me.Txt_Customer_Detail.Name = "Txt_Customer_Detail"
        Me.Txt_Customer_Detail.ReadOnly = True
        Me.Txt_Customer_Detail.Size = New System.Drawing.Size(326, 29)
        Me.Txt_Customer_Detail.TabIndex = 42
        '
        'Txt_Date_And_Time
        '
        Me.Txt_Date_And_Time.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Date_And_Time.Location = New System.Drawing.Point(208, 59)
        Me.Txt_Date_And_Time.Name = "Txt_Date_And_Time"
        Me.Txt_Date_And_Time.ReadOnly = True
        Me.Txt_Date_And_Time.Size = New System.Drawing.Size(326, 29)
        Me.Txt_Date_And_Time.TabIndex = 41
        '
        'Txt_App_ID
        '
        Me.Txt_App_ID.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_App_ID.Location = New System.Drawing.Point(208, 15)
        Me.Txt_App_ID.Name = "Txt_App_ID"
        Me.Txt_App_ID.ReadOnly = True
        Me.Txt_App_ID.Size = New System.Drawing.Size(326, 29)
        Me.Txt_App_ID.TabIndex = 40
        '
        'Txt_Notes
        '
        Me.Txt_Notes.Location = New System.Drawing.Point(14, 319)
        Me.Txt_Notes.Multiline = True
        Me.Txt_Notes.Name = "Txt_Notes"
        Me.Txt_Notes.ReadOnly = True
        Me.Txt_Notes.Size = New System.Drawing.Size(520, 71)
        Me.Txt_Notes.TabIndex = 39
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 284)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 29)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Notes"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 236)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(201, 29)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Service Provider"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 150)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 29)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Service"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 29)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Customer Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(181, 29)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Date And Time"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Appointment ID"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_MB_Done)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Delete)
        Me.Panel2.Location = New System.Drawing.Point(12, 415)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(541, 56)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_MB_Done
        '
        Me.Cmd_MB_Done.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Done.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Done.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Done.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Cmd_MB_Done.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Done.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Done.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Done.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Done.GlowingingSpeed = 5000
        Me.Cmd_MB_Done.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Left
        Me.Cmd_MB_Done.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Done.Location = New System.Drawing.Point(395, 5)
        Me.Cmd_MB_Done.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Done.Name = "Cmd_MB_Done"
        Me.Cmd_MB_Done.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Done.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Cmd_MB_Done.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Done.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Done.Radius = 35
        Me.Cmd_MB_Done.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.ON
        Me.Cmd_MB_Done.Size = New System.Drawing.Size(130, 45)
        Me.Cmd_MB_Done.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.[Default]
        Me.Cmd_MB_Done.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Right
        Me.Cmd_MB_Done.TabIndex = 4
        Me.Cmd_MB_Done.Tag = "1"
        Me.Cmd_MB_Done.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Done.Text = "Done"
        Me.Cmd_MB_Done.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Delete
        '
        Me.Cmd_MB_Delete.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Delete.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Delete.BaseColor = System.Drawing.Color.Red
        Me.Cmd_MB_Delete.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delete.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Delete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Delete.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Delete.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Delete.GlowingingSpeed = 5000
        Me.Cmd_MB_Delete.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Left
        Me.Cmd_MB_Delete.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Delete.Location = New System.Drawing.Point(14, 5)
        Me.Cmd_MB_Delete.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Delete.Name = "Cmd_MB_Delete"
        Me.Cmd_MB_Delete.OnColor = System.Drawing.Color.Navy
        Me.Cmd_MB_Delete.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_MB_Delete.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delete.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Delete.Radius = 35
        Me.Cmd_MB_Delete.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.ON
        Me.Cmd_MB_Delete.Size = New System.Drawing.Size(130, 45)
        Me.Cmd_MB_Delete.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.[Default]
        Me.Cmd_MB_Delete.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Right
        Me.Cmd_MB_Delete.TabIndex = 3
        Me.Cmd_MB_Delete.Tag = "All"
        Me.Cmd_MB_Delete.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Delete.Text = "Delete"
        Me.Cmd_MB_Delete.UseVisualStyleBackColor = True
        '
        'Txt_Combo_Single
        '
        Me.Txt_Combo_Single.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Combo_Single.Location = New System.Drawing.Point(209, 191)
        Me.Txt_Combo_Single.Name = "Txt_Combo_Single"
        Me.Txt_Combo_Single.ReadOnly = True
        Me.Txt_Combo_Single.Size = New System.Drawing.Size(326, 29)
        Me.Txt_Combo_Single.TabIndex = 46
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 195)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(168, 29)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Service Mode"
        '
        'Frm_View_Appointment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(565, 478)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_View_Appointment"
        Me.Text = "Appointment Detail"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Txt_Notes As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Done As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Delete As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Txt_Date_And_Time As System.Windows.Forms.TextBox
    Friend WithEvents Txt_App_ID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ServiceP As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Service As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Customer_Detail As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Combo_Single As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
