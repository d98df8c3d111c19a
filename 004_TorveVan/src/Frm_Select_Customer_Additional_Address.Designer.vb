<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Select_Customer_Additional_Address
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
        Me.Grp_Main_Address = New System.Windows.Forms.GroupBox()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl01_line_05 = New System.Windows.Forms.Label()
        Me.lbl01_line_04 = New System.Windows.Forms.Label()
        Me.lbl01_line_03 = New System.Windows.Forms.Label()
        Me.lbl01_line_02 = New System.Windows.Forms.Label()
        Me.lbl01_line_01 = New System.Windows.Forms.Label()
        Me.Grp_Address_01 = New System.Windows.Forms.GroupBox()
        Me.Cmd_MB_Address01_OK = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_Addl01_line_05 = New System.Windows.Forms.Label()
        Me.lbl_Addl01_line_04 = New System.Windows.Forms.Label()
        Me.lbl_Addl01_line_03 = New System.Windows.Forms.Label()
        Me.lbl_Addl01_line_02 = New System.Windows.Forms.Label()
        Me.lbl_Addl01_line_01 = New System.Windows.Forms.Label()
        Me.Grp_Address_02 = New System.Windows.Forms.GroupBox()
        Me.Cmd_MB_Address02_OK = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_Addl02_line_05 = New System.Windows.Forms.Label()
        Me.lbl_Addl02_line_04 = New System.Windows.Forms.Label()
        Me.lbl_Addl02_line_03 = New System.Windows.Forms.Label()
        Me.lbl_Addl02_line_02 = New System.Windows.Forms.Label()
        Me.lbl_Addl02_line_01 = New System.Windows.Forms.Label()
        Me.Grp_Address_03 = New System.Windows.Forms.GroupBox()
        Me.Cmd_MB_Address03_OK = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_Addl03_line_05 = New System.Windows.Forms.Label()
        Me.lbl_Addl03_line_04 = New System.Windows.Forms.Label()
        Me.lbl_Addl03_line_03 = New System.Windows.Forms.Label()
        Me.lbl_Addl03_line_02 = New System.Windows.Forms.Label()
        Me.lbl_Addl03_line_01 = New System.Windows.Forms.Label()
        Me.Grp_Address_04 = New System.Windows.Forms.GroupBox()
        Me.Cmd_MB_Address04_OK = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_Addl04_line_05 = New System.Windows.Forms.Label()
        Me.lbl_Addl04_line_04 = New System.Windows.Forms.Label()
        Me.lbl_Addl04_line_03 = New System.Windows.Forms.Label()
        Me.lbl_Addl04_line_02 = New System.Windows.Forms.Label()
        Me.lbl_Addl04_line_01 = New System.Windows.Forms.Label()
        Me.Grp_Address_05 = New System.Windows.Forms.GroupBox()
        Me.Cmd_MB_Address05_OK = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_Addl05_line_05 = New System.Windows.Forms.Label()
        Me.lbl_Addl05_line_04 = New System.Windows.Forms.Label()
        Me.lbl_Addl05_line_03 = New System.Windows.Forms.Label()
        Me.lbl_Addl05_line_02 = New System.Windows.Forms.Label()
        Me.lbl_Addl05_line_01 = New System.Windows.Forms.Label()
        Me.Grp_Main_Address.SuspendLayout()
        Me.Grp_Address_01.SuspendLayout()
        Me.Grp_Address_02.SuspendLayout()
        Me.Grp_Address_03.SuspendLayout()
        Me.Grp_Address_04.SuspendLayout()
        Me.Grp_Address_05.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_Main_Address
        '
        Me.Grp_Main_Address.Controls.Add(Me.Cmd_MB_Exit)
        Me.Grp_Main_Address.Controls.Add(Me.lbl01_line_05)
        Me.Grp_Main_Address.Controls.Add(Me.lbl01_line_04)
        Me.Grp_Main_Address.Controls.Add(Me.lbl01_line_03)
        Me.Grp_Main_Address.Controls.Add(Me.lbl01_line_02)
        Me.Grp_Main_Address.Controls.Add(Me.lbl01_line_01)
        Me.Grp_Main_Address.Location = New System.Drawing.Point(17, 12)
        Me.Grp_Main_Address.Name = "Grp_Main_Address"
        Me.Grp_Main_Address.Size = New System.Drawing.Size(262, 154)
        Me.Grp_Main_Address.TabIndex = 2
        Me.Grp_Main_Address.TabStop = False
        Me.Grp_Main_Address.Text = " Main Address "
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Red
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(72, 117)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.ShowBase = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase)
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(124, 33)
        Me.Cmd_MB_Exit.SplitButton = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton)
        Me.Cmd_MB_Exit.SplitLocation = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation)
        Me.Cmd_MB_Exit.TabIndex = 11
        Me.Cmd_MB_Exit.testdcs = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Exit.Text = "Exit (Keep Default)"
        Me.Cmd_MB_Exit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'lbl01_line_05
        '
        Me.lbl01_line_05.AutoSize = True
        Me.lbl01_line_05.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl01_line_05.Location = New System.Drawing.Point(6, 90)
        Me.lbl01_line_05.Name = "lbl01_line_05"
        Me.lbl01_line_05.Size = New System.Drawing.Size(51, 16)
        Me.lbl01_line_05.TabIndex = 9
        Me.lbl01_line_05.Text = "Label1"
        '
        'lbl01_line_04
        '
        Me.lbl01_line_04.AutoSize = True
        Me.lbl01_line_04.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl01_line_04.Location = New System.Drawing.Point(6, 72)
        Me.lbl01_line_04.Name = "lbl01_line_04"
        Me.lbl01_line_04.Size = New System.Drawing.Size(51, 16)
        Me.lbl01_line_04.TabIndex = 8
        Me.lbl01_line_04.Text = "Label1"
        '
        'lbl01_line_03
        '
        Me.lbl01_line_03.AutoSize = True
        Me.lbl01_line_03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl01_line_03.Location = New System.Drawing.Point(6, 54)
        Me.lbl01_line_03.Name = "lbl01_line_03"
        Me.lbl01_line_03.Size = New System.Drawing.Size(51, 16)
        Me.lbl01_line_03.TabIndex = 7
        Me.lbl01_line_03.Text = "Label1"
        '
        'lbl01_line_02
        '
        Me.lbl01_line_02.AutoSize = True
        Me.lbl01_line_02.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl01_line_02.Location = New System.Drawing.Point(6, 36)
        Me.lbl01_line_02.Name = "lbl01_line_02"
        Me.lbl01_line_02.Size = New System.Drawing.Size(51, 16)
        Me.lbl01_line_02.TabIndex = 6
        Me.lbl01_line_02.Text = "Label1"
        '
        'lbl01_line_01
        '
        Me.lbl01_line_01.AutoSize = True
        Me.lbl01_line_01.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl01_line_01.Location = New System.Drawing.Point(6, 18)
        Me.lbl01_line_01.Name = "lbl01_line_01"
        Me.lbl01_line_01.Size = New System.Drawing.Size(51, 16)
        Me.lbl01_line_01.TabIndex = 5
        Me.lbl01_line_01.Text = "Label1"
        '
        'Grp_Address_01
        '
        Me.Grp_Address_01.Controls.Add(Me.Cmd_MB_Address01_OK)
        Me.Grp_Address_01.Controls.Add(Me.lbl_Addl01_line_05)
        Me.Grp_Address_01.Controls.Add(Me.lbl_Addl01_line_04)
        Me.Grp_Address_01.Controls.Add(Me.lbl_Addl01_line_03)
        Me.Grp_Address_01.Controls.Add(Me.lbl_Addl01_line_02)
        Me.Grp_Address_01.Controls.Add(Me.lbl_Addl01_line_01)
        Me.Grp_Address_01.Location = New System.Drawing.Point(292, 14)
        Me.Grp_Address_01.Name = "Grp_Address_01"
        Me.Grp_Address_01.Size = New System.Drawing.Size(262, 152)
        Me.Grp_Address_01.TabIndex = 3
        Me.Grp_Address_01.TabStop = False
        Me.Grp_Address_01.Text = " Address 01 "
        Me.Grp_Address_01.Visible = False
        '
        'Cmd_MB_Address01_OK
        '
        Me.Cmd_MB_Address01_OK.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Address01_OK.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Address01_OK.BaseColor = System.Drawing.Color.Gold
        Me.Cmd_MB_Address01_OK.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address01_OK.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Address01_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Address01_OK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Address01_OK.GlowingingSpeed = 5000
        Me.Cmd_MB_Address01_OK.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Address01_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Address01_OK.Location = New System.Drawing.Point(90, 115)
        Me.Cmd_MB_Address01_OK.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Address01_OK.Name = "Cmd_MB_Address01_OK"
        Me.Cmd_MB_Address01_OK.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Address01_OK.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Address01_OK.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address01_OK.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address01_OK.ShowBase = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase)
        Me.Cmd_MB_Address01_OK.Size = New System.Drawing.Size(73, 33)
        Me.Cmd_MB_Address01_OK.SplitButton = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton)
        Me.Cmd_MB_Address01_OK.SplitLocation = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation)
        Me.Cmd_MB_Address01_OK.TabIndex = 10
        Me.Cmd_MB_Address01_OK.testdcs = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Address01_OK.Text = "Select"
        Me.Cmd_MB_Address01_OK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cmd_MB_Address01_OK.UseVisualStyleBackColor = True
        '
        'lbl_Addl01_line_05
        '
        Me.lbl_Addl01_line_05.AutoSize = True
        Me.lbl_Addl01_line_05.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl01_line_05.Location = New System.Drawing.Point(6, 90)
        Me.lbl_Addl01_line_05.Name = "lbl_Addl01_line_05"
        Me.lbl_Addl01_line_05.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl01_line_05.TabIndex = 9
        Me.lbl_Addl01_line_05.Text = "Label1"
        '
        'lbl_Addl01_line_04
        '
        Me.lbl_Addl01_line_04.AutoSize = True
        Me.lbl_Addl01_line_04.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl01_line_04.Location = New System.Drawing.Point(6, 72)
        Me.lbl_Addl01_line_04.Name = "lbl_Addl01_line_04"
        Me.lbl_Addl01_line_04.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl01_line_04.TabIndex = 8
        Me.lbl_Addl01_line_04.Text = "Label1"
        '
        'lbl_Addl01_line_03
        '
        Me.lbl_Addl01_line_03.AutoSize = True
        Me.lbl_Addl01_line_03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl01_line_03.Location = New System.Drawing.Point(6, 54)
        Me.lbl_Addl01_line_03.Name = "lbl_Addl01_line_03"
        Me.lbl_Addl01_line_03.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl01_line_03.TabIndex = 7
        Me.lbl_Addl01_line_03.Text = "Label1"
        '
        'lbl_Addl01_line_02
        '
        Me.lbl_Addl01_line_02.AutoSize = True
        Me.lbl_Addl01_line_02.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl01_line_02.Location = New System.Drawing.Point(6, 36)
        Me.lbl_Addl01_line_02.Name = "lbl_Addl01_line_02"
        Me.lbl_Addl01_line_02.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl01_line_02.TabIndex = 6
        Me.lbl_Addl01_line_02.Text = "Label1"
        '
        'lbl_Addl01_line_01
        '
        Me.lbl_Addl01_line_01.AutoSize = True
        Me.lbl_Addl01_line_01.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl01_line_01.Location = New System.Drawing.Point(6, 18)
        Me.lbl_Addl01_line_01.Name = "lbl_Addl01_line_01"
        Me.lbl_Addl01_line_01.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl01_line_01.TabIndex = 5
        Me.lbl_Addl01_line_01.Text = "Label1"
        '
        'Grp_Address_02
        '
        Me.Grp_Address_02.Controls.Add(Me.Cmd_MB_Address02_OK)
        Me.Grp_Address_02.Controls.Add(Me.lbl_Addl02_line_05)
        Me.Grp_Address_02.Controls.Add(Me.lbl_Addl02_line_04)
        Me.Grp_Address_02.Controls.Add(Me.lbl_Addl02_line_03)
        Me.Grp_Address_02.Controls.Add(Me.lbl_Addl02_line_02)
        Me.Grp_Address_02.Controls.Add(Me.lbl_Addl02_line_01)
        Me.Grp_Address_02.Location = New System.Drawing.Point(17, 172)
        Me.Grp_Address_02.Name = "Grp_Address_02"
        Me.Grp_Address_02.Size = New System.Drawing.Size(262, 152)
        Me.Grp_Address_02.TabIndex = 4
        Me.Grp_Address_02.TabStop = False
        Me.Grp_Address_02.Text = " Address 02"
        Me.Grp_Address_02.Visible = False
        '
        'Cmd_MB_Address02_OK
        '
        Me.Cmd_MB_Address02_OK.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Address02_OK.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Address02_OK.BaseColor = System.Drawing.Color.Gold
        Me.Cmd_MB_Address02_OK.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address02_OK.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Address02_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Address02_OK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Address02_OK.GlowingingSpeed = 5000
        Me.Cmd_MB_Address02_OK.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Address02_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Address02_OK.Location = New System.Drawing.Point(90, 115)
        Me.Cmd_MB_Address02_OK.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Address02_OK.Name = "Cmd_MB_Address02_OK"
        Me.Cmd_MB_Address02_OK.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Address02_OK.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Address02_OK.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address02_OK.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address02_OK.ShowBase = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase)
        Me.Cmd_MB_Address02_OK.Size = New System.Drawing.Size(73, 33)
        Me.Cmd_MB_Address02_OK.SplitButton = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton)
        Me.Cmd_MB_Address02_OK.SplitLocation = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation)
        Me.Cmd_MB_Address02_OK.TabIndex = 10
        Me.Cmd_MB_Address02_OK.testdcs = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Address02_OK.Text = "Select"
        Me.Cmd_MB_Address02_OK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cmd_MB_Address02_OK.UseVisualStyleBackColor = True
        '
        'lbl_Addl02_line_05
        '
        Me.lbl_Addl02_line_05.AutoSize = True
        Me.lbl_Addl02_line_05.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl02_line_05.Location = New System.Drawing.Point(6, 90)
        Me.lbl_Addl02_line_05.Name = "lbl_Addl02_line_05"
        Me.lbl_Addl02_line_05.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl02_line_05.TabIndex = 9
        Me.lbl_Addl02_line_05.Text = "Label6"
        '
        'lbl_Addl02_line_04
        '
        Me.lbl_Addl02_line_04.AutoSize = True
        Me.lbl_Addl02_line_04.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl02_line_04.Location = New System.Drawing.Point(6, 72)
        Me.lbl_Addl02_line_04.Name = "lbl_Addl02_line_04"
        Me.lbl_Addl02_line_04.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl02_line_04.TabIndex = 8
        Me.lbl_Addl02_line_04.Text = "Label1"
        '
        'lbl_Addl02_line_03
        '
        Me.lbl_Addl02_line_03.AutoSize = True
        Me.lbl_Addl02_line_03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl02_line_03.Location = New System.Drawing.Point(6, 54)
        Me.lbl_Addl02_line_03.Name = "lbl_Addl02_line_03"
        Me.lbl_Addl02_line_03.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl02_line_03.TabIndex = 7
        Me.lbl_Addl02_line_03.Text = "Label1"
        '
        'lbl_Addl02_line_02
        '
        Me.lbl_Addl02_line_02.AutoSize = True
        Me.lbl_Addl02_line_02.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl02_line_02.Location = New System.Drawing.Point(6, 36)
        Me.lbl_Addl02_line_02.Name = "lbl_Addl02_line_02"
        Me.lbl_Addl02_line_02.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl02_line_02.TabIndex = 6
        Me.lbl_Addl02_line_02.Text = "Label1"
        '
        'lbl_Addl02_line_01
        '
        Me.lbl_Addl02_line_01.AutoSize = True
        Me.lbl_Addl02_line_01.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl02_line_01.Location = New System.Drawing.Point(6, 18)
        Me.lbl_Addl02_line_01.Name = "lbl_Addl02_line_01"
        Me.lbl_Addl02_line_01.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl02_line_01.TabIndex = 5
        Me.lbl_Addl02_line_01.Text = "Label1"
        '
        'Grp_Address_03
        '
        Me.Grp_Address_03.Controls.Add(Me.Cmd_MB_Address03_OK)
        Me.Grp_Address_03.Controls.Add(Me.lbl_Addl03_line_05)
        Me.Grp_Address_03.Controls.Add(Me.lbl_Addl03_line_04)
        Me.Grp_Address_03.Controls.Add(Me.lbl_Addl03_line_03)
        Me.Grp_Address_03.Controls.Add(Me.lbl_Addl03_line_02)
        Me.Grp_Address_03.Controls.Add(Me.lbl_Addl03_line_01)
        Me.Grp_Address_03.Location = New System.Drawing.Point(292, 172)
        Me.Grp_Address_03.Name = "Grp_Address_03"
        Me.Grp_Address_03.Size = New System.Drawing.Size(262, 152)
        Me.Grp_Address_03.TabIndex = 11
        Me.Grp_Address_03.TabStop = False
        Me.Grp_Address_03.Text = " Address 03"
        Me.Grp_Address_03.Visible = False
        '
        'Cmd_MB_Address03_OK
        '
        Me.Cmd_MB_Address03_OK.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Address03_OK.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Address03_OK.BaseColor = System.Drawing.Color.Gold
        Me.Cmd_MB_Address03_OK.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address03_OK.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Address03_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Address03_OK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Address03_OK.GlowingingSpeed = 5000
        Me.Cmd_MB_Address03_OK.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Address03_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Address03_OK.Location = New System.Drawing.Point(90, 115)
        Me.Cmd_MB_Address03_OK.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Address03_OK.Name = "Cmd_MB_Address03_OK"
        Me.Cmd_MB_Address03_OK.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Address03_OK.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Address03_OK.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address03_OK.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address03_OK.ShowBase = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase)
        Me.Cmd_MB_Address03_OK.Size = New System.Drawing.Size(73, 33)
        Me.Cmd_MB_Address03_OK.SplitButton = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton)
        Me.Cmd_MB_Address03_OK.SplitLocation = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation)
        Me.Cmd_MB_Address03_OK.TabIndex = 10
        Me.Cmd_MB_Address03_OK.testdcs = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Address03_OK.Text = "Select"
        Me.Cmd_MB_Address03_OK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cmd_MB_Address03_OK.UseVisualStyleBackColor = True
        '
        'lbl_Addl03_line_05
        '
        Me.lbl_Addl03_line_05.AutoSize = True
        Me.lbl_Addl03_line_05.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl03_line_05.Location = New System.Drawing.Point(6, 90)
        Me.lbl_Addl03_line_05.Name = "lbl_Addl03_line_05"
        Me.lbl_Addl03_line_05.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl03_line_05.TabIndex = 9
        Me.lbl_Addl03_line_05.Text = "Label6"
        '
        'lbl_Addl03_line_04
        '
        Me.lbl_Addl03_line_04.AutoSize = True
        Me.lbl_Addl03_line_04.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl03_line_04.Location = New System.Drawing.Point(6, 72)
        Me.lbl_Addl03_line_04.Name = "lbl_Addl03_line_04"
        Me.lbl_Addl03_line_04.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl03_line_04.TabIndex = 8
        Me.lbl_Addl03_line_04.Text = "Label1"
        '
        'lbl_Addl03_line_03
        '
        Me.lbl_Addl03_line_03.AutoSize = True
        Me.lbl_Addl03_line_03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl03_line_03.Location = New System.Drawing.Point(6, 54)
        Me.lbl_Addl03_line_03.Name = "lbl_Addl03_line_03"
        Me.lbl_Addl03_line_03.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl03_line_03.TabIndex = 7
        Me.lbl_Addl03_line_03.Text = "Label1"
        '
        'lbl_Addl03_line_02
        '
        Me.lbl_Addl03_line_02.AutoSize = True
        Me.lbl_Addl03_line_02.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl03_line_02.Location = New System.Drawing.Point(6, 36)
        Me.lbl_Addl03_line_02.Name = "lbl_Addl03_line_02"
        Me.lbl_Addl03_line_02.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl03_line_02.TabIndex = 6
        Me.lbl_Addl03_line_02.Text = "Label1"
        '
        'lbl_Addl03_line_01
        '
        Me.lbl_Addl03_line_01.AutoSize = True
        Me.lbl_Addl03_line_01.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl03_line_01.Location = New System.Drawing.Point(6, 18)
        Me.lbl_Addl03_line_01.Name = "lbl_Addl03_line_01"
        Me.lbl_Addl03_line_01.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl03_line_01.TabIndex = 5
        Me.lbl_Addl03_line_01.Text = "Label1"
        '
        'Grp_Address_04
        '
        Me.Grp_Address_04.Controls.Add(Me.Cmd_MB_Address04_OK)
        Me.Grp_Address_04.Controls.Add(Me.lbl_Addl04_line_05)
        Me.Grp_Address_04.Controls.Add(Me.lbl_Addl04_line_04)
        Me.Grp_Address_04.Controls.Add(Me.lbl_Addl04_line_03)
        Me.Grp_Address_04.Controls.Add(Me.lbl_Addl04_line_02)
        Me.Grp_Address_04.Controls.Add(Me.lbl_Addl04_line_01)
        Me.Grp_Address_04.Location = New System.Drawing.Point(17, 330)
        Me.Grp_Address_04.Name = "Grp_Address_04"
        Me.Grp_Address_04.Size = New System.Drawing.Size(262, 152)
        Me.Grp_Address_04.TabIndex = 11
        Me.Grp_Address_04.TabStop = False
        Me.Grp_Address_04.Text = " Address 04"
        Me.Grp_Address_04.Visible = False
        '
        'Cmd_MB_Address04_OK
        '
        Me.Cmd_MB_Address04_OK.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Address04_OK.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Address04_OK.BaseColor = System.Drawing.Color.Gold
        Me.Cmd_MB_Address04_OK.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address04_OK.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Address04_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Address04_OK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Address04_OK.GlowingingSpeed = 5000
        Me.Cmd_MB_Address04_OK.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Address04_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Address04_OK.Location = New System.Drawing.Point(90, 115)
        Me.Cmd_MB_Address04_OK.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Address04_OK.Name = "Cmd_MB_Address04_OK"
        Me.Cmd_MB_Address04_OK.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Address04_OK.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Address04_OK.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address04_OK.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address04_OK.ShowBase = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase)
        Me.Cmd_MB_Address04_OK.Size = New System.Drawing.Size(73, 33)
        Me.Cmd_MB_Address04_OK.SplitButton = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton)
        Me.Cmd_MB_Address04_OK.SplitLocation = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation)
        Me.Cmd_MB_Address04_OK.TabIndex = 10
        Me.Cmd_MB_Address04_OK.testdcs = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Address04_OK.Text = "Select"
        Me.Cmd_MB_Address04_OK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cmd_MB_Address04_OK.UseVisualStyleBackColor = True
        '
        'lbl_Addl04_line_05
        '
        Me.lbl_Addl04_line_05.AutoSize = True
        Me.lbl_Addl04_line_05.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl04_line_05.Location = New System.Drawing.Point(6, 90)
        Me.lbl_Addl04_line_05.Name = "lbl_Addl04_line_05"
        Me.lbl_Addl04_line_05.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl04_line_05.TabIndex = 9
        Me.lbl_Addl04_line_05.Text = "Label6"
        '
        'lbl_Addl04_line_04
        '
        Me.lbl_Addl04_line_04.AutoSize = True
        Me.lbl_Addl04_line_04.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl04_line_04.Location = New System.Drawing.Point(6, 72)
        Me.lbl_Addl04_line_04.Name = "lbl_Addl04_line_04"
        Me.lbl_Addl04_line_04.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl04_line_04.TabIndex = 8
        Me.lbl_Addl04_line_04.Text = "Label1"
        '
        'lbl_Addl04_line_03
        '
        Me.lbl_Addl04_line_03.AutoSize = True
        Me.lbl_Addl04_line_03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl04_line_03.Location = New System.Drawing.Point(6, 54)
        Me.lbl_Addl04_line_03.Name = "lbl_Addl04_line_03"
        Me.lbl_Addl04_line_03.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl04_line_03.TabIndex = 7
        Me.lbl_Addl04_line_03.Text = "Label1"
        '
        'lbl_Addl04_line_02
        '
        Me.lbl_Addl04_line_02.AutoSize = True
        Me.lbl_Addl04_line_02.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl04_line_02.Location = New System.Drawing.Point(6, 36)
        Me.lbl_Addl04_line_02.Name = "lbl_Addl04_line_02"
        Me.lbl_Addl04_line_02.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl04_line_02.TabIndex = 6
        Me.lbl_Addl04_line_02.Text = "Label1"
        '
        'lbl_Addl04_line_01
        '
        Me.lbl_Addl04_line_01.AutoSize = True
        Me.lbl_Addl04_line_01.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl04_line_01.Location = New System.Drawing.Point(6, 18)
        Me.lbl_Addl04_line_01.Name = "lbl_Addl04_line_01"
        Me.lbl_Addl04_line_01.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl04_line_01.TabIndex = 5
        Me.lbl_Addl04_line_01.Text = "Label1"
        '
        'Grp_Address_05
        '
        Me.Grp_Address_05.Controls.Add(Me.Cmd_MB_Address05_OK)
        Me.Grp_Address_05.Controls.Add(Me.lbl_Addl05_line_05)
        Me.Grp_Address_05.Controls.Add(Me.lbl_Addl05_line_04)
        Me.Grp_Address_05.Controls.Add(Me.lbl_Addl05_line_03)
        Me.Grp_Address_05.Controls.Add(Me.lbl_Addl05_line_02)
        Me.Grp_Address_05.Controls.Add(Me.lbl_Addl05_line_01)
        Me.Grp_Address_05.Location = New System.Drawing.Point(292, 330)
        Me.Grp_Address_05.Name = "Grp_Address_05"
        Me.Grp_Address_05.Size = New System.Drawing.Size(262, 152)
        Me.Grp_Address_05.TabIndex = 12
        Me.Grp_Address_05.TabStop = False
        Me.Grp_Address_05.Text = " Address 05"
        Me.Grp_Address_05.Visible = False
        '
        'Cmd_MB_Address05_OK
        '
        Me.Cmd_MB_Address05_OK.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Address05_OK.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Address05_OK.BaseColor = System.Drawing.Color.Gold
        Me.Cmd_MB_Address05_OK.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address05_OK.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Address05_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Address05_OK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Address05_OK.GlowingingSpeed = 5000
        Me.Cmd_MB_Address05_OK.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Address05_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Address05_OK.Location = New System.Drawing.Point(90, 115)
        Me.Cmd_MB_Address05_OK.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Address05_OK.Name = "Cmd_MB_Address05_OK"
        Me.Cmd_MB_Address05_OK.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Address05_OK.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Address05_OK.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address05_OK.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Address05_OK.ShowBase = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase)
        Me.Cmd_MB_Address05_OK.Size = New System.Drawing.Size(73, 33)
        Me.Cmd_MB_Address05_OK.SplitButton = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton)
        Me.Cmd_MB_Address05_OK.SplitLocation = CType(0, ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation)
        Me.Cmd_MB_Address05_OK.TabIndex = 10
        Me.Cmd_MB_Address05_OK.testdcs = CType(1, ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs)
        Me.Cmd_MB_Address05_OK.Text = "Select"
        Me.Cmd_MB_Address05_OK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cmd_MB_Address05_OK.UseVisualStyleBackColor = True
        '
        'lbl_Addl05_line_05
        '
        Me.lbl_Addl05_line_05.AutoSize = True
        Me.lbl_Addl05_line_05.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl05_line_05.Location = New System.Drawing.Point(6, 90)
        Me.lbl_Addl05_line_05.Name = "lbl_Addl05_line_05"
        Me.lbl_Addl05_line_05.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl05_line_05.TabIndex = 9
        Me.lbl_Addl05_line_05.Text = "Label6"
        '
        'lbl_Addl05_line_04
        '
        Me.lbl_Addl05_line_04.AutoSize = True
        Me.lbl_Addl05_line_04.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl05_line_04.Location = New System.Drawing.Point(6, 72)
        Me.lbl_Addl05_line_04.Name = "lbl_Addl05_line_04"
        Me.lbl_Addl05_line_04.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl05_line_04.TabIndex = 8
        Me.lbl_Addl05_line_04.Text = "Label1"
        '
        'lbl_Addl05_line_03
        '
        Me.lbl_Addl05_line_03.AutoSize = True
        Me.lbl_Addl05_line_03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl05_line_03.Location = New System.Drawing.Point(6, 54)
        Me.lbl_Addl05_line_03.Name = "lbl_Addl05_line_03"
        Me.lbl_Addl05_line_03.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl05_line_03.TabIndex = 7
        Me.lbl_Addl05_line_03.Text = "Label1"
        '
        'lbl_Addl05_line_02
        '
        Me.lbl_Addl05_line_02.AutoSize = True
        Me.lbl_Addl05_line_02.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl05_line_02.Location = New System.Drawing.Point(6, 36)
        Me.lbl_Addl05_line_02.Name = "lbl_Addl05_line_02"
        Me.lbl_Addl05_line_02.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl05_line_02.TabIndex = 6
        Me.lbl_Addl05_line_02.Text = "Label1"
        '
        'lbl_Addl05_line_01
        '
        Me.lbl_Addl05_line_01.AutoSize = True
        Me.lbl_Addl05_line_01.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl05_line_01.Location = New System.Drawing.Point(6, 18)
        Me.lbl_Addl05_line_01.Name = "lbl_Addl05_line_01"
        Me.lbl_Addl05_line_01.Size = New System.Drawing.Size(51, 16)
        Me.lbl_Addl05_line_01.TabIndex = 5
        Me.lbl_Addl05_line_01.Text = "Label1"
        '
        'Frm_Select_Customer_Additional_Address
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(596, 516)
        Me.Controls.Add(Me.Grp_Address_05)
        Me.Controls.Add(Me.Grp_Address_04)
        Me.Controls.Add(Me.Grp_Address_03)
        Me.Controls.Add(Me.Grp_Address_02)
        Me.Controls.Add(Me.Grp_Address_01)
        Me.Controls.Add(Me.Grp_Main_Address)
        Me.Name = "Frm_Select_Customer_Additional_Address"
        Me.Text = "Please select Address"
        Me.Grp_Main_Address.ResumeLayout(False)
        Me.Grp_Main_Address.PerformLayout()
        Me.Grp_Address_01.ResumeLayout(False)
        Me.Grp_Address_01.PerformLayout()
        Me.Grp_Address_02.ResumeLayout(False)
        Me.Grp_Address_02.PerformLayout()
        Me.Grp_Address_03.ResumeLayout(False)
        Me.Grp_Address_03.PerformLayout()
        Me.Grp_Address_04.ResumeLayout(False)
        Me.Grp_Address_04.PerformLayout()
        Me.Grp_Address_05.ResumeLayout(False)
        Me.Grp_Address_05.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grp_Main_Address As GroupBox
    Friend WithEvents lbl01_line_05 As Label
    Friend WithEvents lbl01_line_04 As Label
    Friend WithEvents lbl01_line_03 As Label
    Friend WithEvents lbl01_line_02 As Label
    Friend WithEvents lbl01_line_01 As Label
    Friend WithEvents Grp_Address_01 As GroupBox
    Friend WithEvents lbl_Addl01_line_05 As Label
    Friend WithEvents lbl_Addl01_line_04 As Label
    Friend WithEvents lbl_Addl01_line_03 As Label
    Friend WithEvents lbl_Addl01_line_02 As Label
    Friend WithEvents lbl_Addl01_line_01 As Label
    Friend WithEvents Cmd_MB_Address01_OK As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Grp_Address_02 As GroupBox
    Friend WithEvents Cmd_MB_Address02_OK As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Addl02_line_05 As Label
    Friend WithEvents lbl_Addl02_line_04 As Label
    Friend WithEvents lbl_Addl02_line_03 As Label
    Friend WithEvents lbl_Addl02_line_02 As Label
    Friend WithEvents lbl_Addl02_line_01 As Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Grp_Address_03 As GroupBox
    Friend WithEvents Cmd_MB_Address03_OK As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Addl03_line_05 As Label
    Friend WithEvents lbl_Addl03_line_04 As Label
    Friend WithEvents lbl_Addl03_line_03 As Label
    Friend WithEvents lbl_Addl03_line_02 As Label
    Friend WithEvents lbl_Addl03_line_01 As Label
    Friend WithEvents Grp_Address_04 As GroupBox
    Friend WithEvents Cmd_MB_Address04_OK As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Addl04_line_05 As Label
    Friend WithEvents lbl_Addl04_line_04 As Label
    Friend WithEvents lbl_Addl04_line_03 As Label
    Friend WithEvents lbl_Addl04_line_02 As Label
    Friend WithEvents lbl_Addl04_line_01 As Label
    Friend WithEvents Grp_Address_05 As GroupBox
    Friend WithEvents Cmd_MB_Address05_OK As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Addl05_line_05 As Label
    Friend WithEvents lbl_Addl05_line_04 As Label
    Friend WithEvents lbl_Addl05_line_03 As Label
    Friend WithEvents lbl_Addl05_line_02 As Label
    Friend WithEvents lbl_Addl05_line_01 As Label
End Class
