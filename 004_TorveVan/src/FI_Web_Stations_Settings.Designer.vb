<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FI_Web_Stations_Settings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FI_Web_Stations_Settings))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_DBuser = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_DBName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_DBserver = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_Comp_Name = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.MB_Cmd_Process = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.MB_Cmd_Delete = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Txt_DBuser)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Txt_DBName)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Txt_DBserver)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Txt_Comp_Name)
        Me.Panel1.Location = New System.Drawing.Point(16, 14)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(628, 157)
        Me.Panel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(91, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "DB User"
        '
        'Txt_DBuser
        '
        Me.Txt_DBuser.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_DBuser.Location = New System.Drawing.Point(153, 113)
        Me.Txt_DBuser.Name = "Txt_DBuser"
        Me.Txt_DBuser.Size = New System.Drawing.Size(446, 26)
        Me.Txt_DBuser.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(82, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 16)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "DB Name"
        '
        'Txt_DBName
        '
        Me.Txt_DBName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_DBName.Location = New System.Drawing.Point(153, 81)
        Me.Txt_DBName.Name = "Txt_DBName"
        Me.Txt_DBName.Size = New System.Drawing.Size(446, 26)
        Me.Txt_DBName.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(36, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 16)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "DB Server Name"
        '
        'Txt_DBserver
        '
        Me.Txt_DBserver.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_DBserver.Location = New System.Drawing.Point(153, 49)
        Me.Txt_DBserver.Name = "Txt_DBserver"
        Me.Txt_DBserver.Size = New System.Drawing.Size(446, 26)
        Me.Txt_DBserver.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Company Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Comp_Name
        '
        Me.Txt_Comp_Name.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Comp_Name.Location = New System.Drawing.Point(153, 17)
        Me.Txt_Comp_Name.Name = "Txt_Comp_Name"
        Me.Txt_Comp_Name.Size = New System.Drawing.Size(446, 26)
        Me.Txt_Comp_Name.TabIndex = 15
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.fg1)
        Me.Panel2.Location = New System.Drawing.Point(17, 187)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(626, 160)
        Me.Panel2.TabIndex = 1
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "0,0,0,0,0,85,Columns:"
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(626, 160)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 9
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.MB_Cmd_Process)
        Me.GroupBox3.Controls.Add(Me.Cmd_MB_Exit)
        Me.GroupBox3.Controls.Add(Me.MB_Cmd_Delete)
        Me.GroupBox3.Location = New System.Drawing.Point(22, 366)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(622, 53)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'MB_Cmd_Process
        '
        Me.MB_Cmd_Process.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Left
        Me.MB_Cmd_Process.BackColor = System.Drawing.Color.Transparent
        Me.MB_Cmd_Process.BaseColor = System.Drawing.Color.Lime
        Me.MB_Cmd_Process.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Process.FlatAppearance.BorderSize = 0
        Me.MB_Cmd_Process.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Cmd_Process.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MB_Cmd_Process.GlowingingSpeed = 50
        Me.MB_Cmd_Process.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Center
        Me.MB_Cmd_Process.ImageSize = New System.Drawing.Size(24, 24)
        Me.MB_Cmd_Process.Location = New System.Drawing.Point(247, 10)
        Me.MB_Cmd_Process.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.MB_Cmd_Process.Name = "MB_Cmd_Process"
        Me.MB_Cmd_Process.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.MB_Cmd_Process.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.MB_Cmd_Process.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Process.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Process.Radius = 30
        Me.MB_Cmd_Process.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Yes
        Me.MB_Cmd_Process.Size = New System.Drawing.Size(113, 38)
        Me.MB_Cmd_Process.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.MB_Cmd_Process.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.MB_Cmd_Process.TabIndex = 33
        Me.MB_Cmd_Process.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.CM
        Me.MB_Cmd_Process.Text = "Save"
        Me.MB_Cmd_Process.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Left
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Green
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Center
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(6, 10)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Yes
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(113, 38)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.Cmd_MB_Exit.TabIndex = 32
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.CM
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'MB_Cmd_Delete
        '
        Me.MB_Cmd_Delete.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Left
        Me.MB_Cmd_Delete.BackColor = System.Drawing.Color.Transparent
        Me.MB_Cmd_Delete.BaseColor = System.Drawing.Color.Red
        Me.MB_Cmd_Delete.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Delete.FlatAppearance.BorderSize = 0
        Me.MB_Cmd_Delete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Cmd_Delete.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MB_Cmd_Delete.GlowingingSpeed = 50
        Me.MB_Cmd_Delete.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Center
        Me.MB_Cmd_Delete.ImageSize = New System.Drawing.Size(24, 24)
        Me.MB_Cmd_Delete.Location = New System.Drawing.Point(491, 10)
        Me.MB_Cmd_Delete.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.MB_Cmd_Delete.Name = "MB_Cmd_Delete"
        Me.MB_Cmd_Delete.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.MB_Cmd_Delete.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.MB_Cmd_Delete.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Delete.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MB_Cmd_Delete.Radius = 30
        Me.MB_Cmd_Delete.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Yes
        Me.MB_Cmd_Delete.Size = New System.Drawing.Size(113, 38)
        Me.MB_Cmd_Delete.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.MB_Cmd_Delete.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Left
        Me.MB_Cmd_Delete.TabIndex = 31
        Me.MB_Cmd_Delete.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.CM
        Me.MB_Cmd_Delete.Text = "Delete"
        Me.MB_Cmd_Delete.UseVisualStyleBackColor = True
        '
        'FI_Web_Stations_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(656, 483)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FI_Web_Stations_Settings"
        Me.Text = "Web Stations Creations"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_DBuser As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_DBName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_DBserver As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Comp_Name As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents MB_Cmd_Process As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents MB_Cmd_Delete As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
End Class
