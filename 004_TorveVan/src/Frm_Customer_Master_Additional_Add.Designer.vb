<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Customer_Master_Additional_Add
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
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Cmd_Key_Board = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Txt_Add5_01 = New System.Windows.Forms.TextBox()
        Me.Txt_Add4_01 = New System.Windows.Forms.TextBox()
        Me.Txt_Add3_01 = New System.Windows.Forms.TextBox()
        Me.Txt_Add2_01 = New System.Windows.Forms.TextBox()
        Me.Txt_Add1_01 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Txt_Add5_02 = New System.Windows.Forms.TextBox()
        Me.Txt_Add4_02 = New System.Windows.Forms.TextBox()
        Me.Txt_Add3_02 = New System.Windows.Forms.TextBox()
        Me.Txt_Add2_02 = New System.Windows.Forms.TextBox()
        Me.Txt_Add1_02 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Txt_Add5_03 = New System.Windows.Forms.TextBox()
        Me.Txt_Add4_03 = New System.Windows.Forms.TextBox()
        Me.Txt_Add3_03 = New System.Windows.Forms.TextBox()
        Me.Txt_Add2_03 = New System.Windows.Forms.TextBox()
        Me.Txt_Add1_03 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Txt_Add5_04 = New System.Windows.Forms.TextBox()
        Me.Txt_Add4_04 = New System.Windows.Forms.TextBox()
        Me.Txt_Add3_04 = New System.Windows.Forms.TextBox()
        Me.Txt_Add2_04 = New System.Windows.Forms.TextBox()
        Me.Txt_Add1_04 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Txt_Add5_05 = New System.Windows.Forms.TextBox()
        Me.Txt_Add4_05 = New System.Windows.Forms.TextBox()
        Me.Txt_Add3_05 = New System.Windows.Forms.TextBox()
        Me.Txt_Add2_05 = New System.Windows.Forms.TextBox()
        Me.Txt_Add1_05 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Cbo_Zone_Master_01 = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Cbo_Zone_Master_02 = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Cbo_Zone_Master_03 = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Cbo_Zone_Master_04 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Cbo_Zone_Master_05 = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Exit)
        Me.Panel1.Controls.Add(Me.Cmd_Save)
        Me.Panel1.Controls.Add(Me.Cmd_Key_Board)
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Location = New System.Drawing.Point(3, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(548, 346)
        Me.Panel1.TabIndex = 0
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.BackColor = System.Drawing.Color.Red
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.Location = New System.Drawing.Point(487, 286)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(54, 53)
        Me.Cmd_Exit.TabIndex = 3
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = False
        '
        'Cmd_Save
        '
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(235, 286)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(142, 53)
        Me.Cmd_Save.TabIndex = 2
        Me.Cmd_Save.Text = "Save Address"
        Me.Cmd_Save.UseVisualStyleBackColor = True
        '
        'Cmd_Key_Board
        '
        Me.Cmd_Key_Board.Location = New System.Drawing.Point(9, 290)
        Me.Cmd_Key_Board.Name = "Cmd_Key_Board"
        Me.Cmd_Key_Board.Size = New System.Drawing.Size(75, 53)
        Me.Cmd_Key_Board.TabIndex = 1
        Me.Cmd_Key_Board.Text = "Key Board"
        Me.Cmd_Key_Board.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(542, 281)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(534, 255)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Address 01"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cbo_Zone_Master_01)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.Txt_Add5_01)
        Me.Panel2.Controls.Add(Me.Txt_Add4_01)
        Me.Panel2.Controls.Add(Me.Txt_Add3_01)
        Me.Panel2.Controls.Add(Me.Txt_Add2_01)
        Me.Panel2.Controls.Add(Me.Txt_Add1_01)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(10, 15)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(512, 218)
        Me.Panel2.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Black
        Me.Label26.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Yellow
        Me.Label26.Location = New System.Drawing.Point(0, 185)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(512, 22)
        Me.Label26.TabIndex = 10
        Me.Label26.Text = "Additional Address - 1"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_Add5_01
        '
        Me.Txt_Add5_01.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add5_01.Location = New System.Drawing.Point(151, 126)
        Me.Txt_Add5_01.MaxLength = 50
        Me.Txt_Add5_01.Name = "Txt_Add5_01"
        Me.Txt_Add5_01.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add5_01.TabIndex = 9
        Me.Txt_Add5_01.Tag = "Address 01 - Line 05"
        '
        'Txt_Add4_01
        '
        Me.Txt_Add4_01.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add4_01.Location = New System.Drawing.Point(151, 95)
        Me.Txt_Add4_01.MaxLength = 50
        Me.Txt_Add4_01.Name = "Txt_Add4_01"
        Me.Txt_Add4_01.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add4_01.TabIndex = 8
        Me.Txt_Add4_01.Tag = "Address 01 - Line 04"
        '
        'Txt_Add3_01
        '
        Me.Txt_Add3_01.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add3_01.Location = New System.Drawing.Point(151, 64)
        Me.Txt_Add3_01.MaxLength = 50
        Me.Txt_Add3_01.Name = "Txt_Add3_01"
        Me.Txt_Add3_01.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add3_01.TabIndex = 7
        Me.Txt_Add3_01.Tag = "Address 01 - Line 03"
        '
        'Txt_Add2_01
        '
        Me.Txt_Add2_01.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add2_01.Location = New System.Drawing.Point(151, 33)
        Me.Txt_Add2_01.MaxLength = 50
        Me.Txt_Add2_01.Name = "Txt_Add2_01"
        Me.Txt_Add2_01.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add2_01.TabIndex = 6
        Me.Txt_Add2_01.Tag = "Address 01 - Line 02"
        '
        'Txt_Add1_01
        '
        Me.Txt_Add1_01.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add1_01.Location = New System.Drawing.Point(151, 4)
        Me.Txt_Add1_01.MaxLength = 50
        Me.Txt_Add1_01.Name = "Txt_Add1_01"
        Me.Txt_Add1_01.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add1_01.TabIndex = 5
        Me.Txt_Add1_01.Tag = "Address 01 - Line 01"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 18)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Address Line 05"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(21, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 18)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Address Line 04"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(21, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Address Line 03"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Address Line 02"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Address Line 01"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(534, 255)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Address 02"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Cbo_Zone_Master_02)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.Txt_Add5_02)
        Me.Panel3.Controls.Add(Me.Txt_Add4_02)
        Me.Panel3.Controls.Add(Me.Txt_Add3_02)
        Me.Panel3.Controls.Add(Me.Txt_Add2_02)
        Me.Panel3.Controls.Add(Me.Txt_Add1_02)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Location = New System.Drawing.Point(10, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(512, 225)
        Me.Panel3.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Black
        Me.Label27.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Yellow
        Me.Label27.Location = New System.Drawing.Point(0, 185)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(512, 22)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = "Additional Address - 2"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_Add5_02
        '
        Me.Txt_Add5_02.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add5_02.Location = New System.Drawing.Point(151, 127)
        Me.Txt_Add5_02.MaxLength = 50
        Me.Txt_Add5_02.Name = "Txt_Add5_02"
        Me.Txt_Add5_02.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add5_02.TabIndex = 9
        Me.Txt_Add5_02.Tag = "Address 02 - Line 05"
        '
        'Txt_Add4_02
        '
        Me.Txt_Add4_02.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add4_02.Location = New System.Drawing.Point(151, 96)
        Me.Txt_Add4_02.MaxLength = 50
        Me.Txt_Add4_02.Name = "Txt_Add4_02"
        Me.Txt_Add4_02.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add4_02.TabIndex = 8
        Me.Txt_Add4_02.Tag = "Address 02 - Line 04"
        '
        'Txt_Add3_02
        '
        Me.Txt_Add3_02.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add3_02.Location = New System.Drawing.Point(151, 65)
        Me.Txt_Add3_02.MaxLength = 50
        Me.Txt_Add3_02.Name = "Txt_Add3_02"
        Me.Txt_Add3_02.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add3_02.TabIndex = 7
        Me.Txt_Add3_02.Tag = "Address 02 - Line 03"
        '
        'Txt_Add2_02
        '
        Me.Txt_Add2_02.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add2_02.Location = New System.Drawing.Point(151, 34)
        Me.Txt_Add2_02.MaxLength = 50
        Me.Txt_Add2_02.Name = "Txt_Add2_02"
        Me.Txt_Add2_02.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add2_02.TabIndex = 6
        Me.Txt_Add2_02.Tag = "Address 02 - Line 02"
        '
        'Txt_Add1_02
        '
        Me.Txt_Add1_02.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add1_02.Location = New System.Drawing.Point(151, 5)
        Me.Txt_Add1_02.MaxLength = 50
        Me.Txt_Add1_02.Name = "Txt_Add1_02"
        Me.Txt_Add1_02.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add1_02.TabIndex = 5
        Me.Txt_Add1_02.Tag = "Address 02 - Line 01"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(21, 133)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 18)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Address Line 05"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(21, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 18)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Address Line 04"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(21, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 18)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Address Line 03"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(21, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(121, 18)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Address Line 02"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(21, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 18)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Address Line 01"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(534, 255)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Address 03"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Cbo_Zone_Master_03)
        Me.Panel4.Controls.Add(Me.Label33)
        Me.Panel4.Controls.Add(Me.Label28)
        Me.Panel4.Controls.Add(Me.Txt_Add5_03)
        Me.Panel4.Controls.Add(Me.Txt_Add4_03)
        Me.Panel4.Controls.Add(Me.Txt_Add3_03)
        Me.Panel4.Controls.Add(Me.Txt_Add2_03)
        Me.Panel4.Controls.Add(Me.Txt_Add1_03)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Location = New System.Drawing.Point(10, 15)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(512, 226)
        Me.Panel4.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Black
        Me.Label28.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Yellow
        Me.Label28.Location = New System.Drawing.Point(0, 185)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(512, 22)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = "Additional Address - 3"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_Add5_03
        '
        Me.Txt_Add5_03.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add5_03.Location = New System.Drawing.Point(151, 127)
        Me.Txt_Add5_03.MaxLength = 50
        Me.Txt_Add5_03.Name = "Txt_Add5_03"
        Me.Txt_Add5_03.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add5_03.TabIndex = 9
        Me.Txt_Add5_03.Tag = "Address 03 - Line 05"
        '
        'Txt_Add4_03
        '
        Me.Txt_Add4_03.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add4_03.Location = New System.Drawing.Point(151, 96)
        Me.Txt_Add4_03.MaxLength = 50
        Me.Txt_Add4_03.Name = "Txt_Add4_03"
        Me.Txt_Add4_03.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add4_03.TabIndex = 8
        Me.Txt_Add4_03.Tag = "Address 03 - Line 04"
        '
        'Txt_Add3_03
        '
        Me.Txt_Add3_03.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add3_03.Location = New System.Drawing.Point(151, 65)
        Me.Txt_Add3_03.MaxLength = 50
        Me.Txt_Add3_03.Name = "Txt_Add3_03"
        Me.Txt_Add3_03.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add3_03.TabIndex = 7
        Me.Txt_Add3_03.Tag = "Address 03 - Line 03"
        '
        'Txt_Add2_03
        '
        Me.Txt_Add2_03.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add2_03.Location = New System.Drawing.Point(151, 34)
        Me.Txt_Add2_03.MaxLength = 50
        Me.Txt_Add2_03.Name = "Txt_Add2_03"
        Me.Txt_Add2_03.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add2_03.TabIndex = 6
        Me.Txt_Add2_03.Tag = "Address 03 - Line 02"
        '
        'Txt_Add1_03
        '
        Me.Txt_Add1_03.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add1_03.Location = New System.Drawing.Point(151, 5)
        Me.Txt_Add1_03.MaxLength = 50
        Me.Txt_Add1_03.Name = "Txt_Add1_03"
        Me.Txt_Add1_03.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add1_03.TabIndex = 5
        Me.Txt_Add1_03.Tag = "Address 03 - Line 01"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(21, 133)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 18)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Address Line 05"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(21, 103)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(121, 18)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Address Line 04"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(21, 73)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(121, 18)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Address Line 03"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(21, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(121, 18)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Address Line 02"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(21, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(121, 18)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Address Line 01"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(534, 255)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Address 04"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Cbo_Zone_Master_04)
        Me.Panel5.Controls.Add(Me.Label34)
        Me.Panel5.Controls.Add(Me.Label29)
        Me.Panel5.Controls.Add(Me.Txt_Add5_04)
        Me.Panel5.Controls.Add(Me.Txt_Add4_04)
        Me.Panel5.Controls.Add(Me.Txt_Add3_04)
        Me.Panel5.Controls.Add(Me.Txt_Add2_04)
        Me.Panel5.Controls.Add(Me.Txt_Add1_04)
        Me.Panel5.Controls.Add(Me.Label16)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.Label20)
        Me.Panel5.Location = New System.Drawing.Point(10, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(512, 229)
        Me.Panel5.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Black
        Me.Label29.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Yellow
        Me.Label29.Location = New System.Drawing.Point(0, 185)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(512, 22)
        Me.Label29.TabIndex = 11
        Me.Label29.Text = "Additional Address - 4"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_Add5_04
        '
        Me.Txt_Add5_04.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add5_04.Location = New System.Drawing.Point(151, 127)
        Me.Txt_Add5_04.MaxLength = 50
        Me.Txt_Add5_04.Name = "Txt_Add5_04"
        Me.Txt_Add5_04.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add5_04.TabIndex = 9
        Me.Txt_Add5_04.Tag = "Address 04 - Line 05"
        '
        'Txt_Add4_04
        '
        Me.Txt_Add4_04.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add4_04.Location = New System.Drawing.Point(151, 96)
        Me.Txt_Add4_04.MaxLength = 50
        Me.Txt_Add4_04.Name = "Txt_Add4_04"
        Me.Txt_Add4_04.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add4_04.TabIndex = 8
        Me.Txt_Add4_04.Tag = "Address 04 - Line 04"
        '
        'Txt_Add3_04
        '
        Me.Txt_Add3_04.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add3_04.Location = New System.Drawing.Point(151, 65)
        Me.Txt_Add3_04.MaxLength = 50
        Me.Txt_Add3_04.Name = "Txt_Add3_04"
        Me.Txt_Add3_04.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add3_04.TabIndex = 7
        Me.Txt_Add3_04.Tag = "Address 04 - Line 03"
        '
        'Txt_Add2_04
        '
        Me.Txt_Add2_04.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add2_04.Location = New System.Drawing.Point(151, 34)
        Me.Txt_Add2_04.MaxLength = 50
        Me.Txt_Add2_04.Name = "Txt_Add2_04"
        Me.Txt_Add2_04.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add2_04.TabIndex = 6
        Me.Txt_Add2_04.Tag = "Address 04 - Line 02"
        '
        'Txt_Add1_04
        '
        Me.Txt_Add1_04.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add1_04.Location = New System.Drawing.Point(151, 5)
        Me.Txt_Add1_04.MaxLength = 50
        Me.Txt_Add1_04.Name = "Txt_Add1_04"
        Me.Txt_Add1_04.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add1_04.TabIndex = 5
        Me.Txt_Add1_04.Tag = "Address 04 - Line 01"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(21, 133)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(121, 18)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Address Line 05"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(21, 103)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(121, 18)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Address Line 04"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(21, 73)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(121, 18)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Address Line 03"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(21, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(121, 18)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Address Line 02"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(21, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(121, 18)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Address Line 01"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel6)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(534, 255)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Address 05"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Cbo_Zone_Master_05)
        Me.Panel6.Controls.Add(Me.Label35)
        Me.Panel6.Controls.Add(Me.Label30)
        Me.Panel6.Controls.Add(Me.Txt_Add5_05)
        Me.Panel6.Controls.Add(Me.Txt_Add4_05)
        Me.Panel6.Controls.Add(Me.Txt_Add3_05)
        Me.Panel6.Controls.Add(Me.Txt_Add2_05)
        Me.Panel6.Controls.Add(Me.Txt_Add1_05)
        Me.Panel6.Controls.Add(Me.Label21)
        Me.Panel6.Controls.Add(Me.Label22)
        Me.Panel6.Controls.Add(Me.Label23)
        Me.Panel6.Controls.Add(Me.Label24)
        Me.Panel6.Controls.Add(Me.Label25)
        Me.Panel6.Location = New System.Drawing.Point(10, 15)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(512, 227)
        Me.Panel6.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Black
        Me.Label30.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Yellow
        Me.Label30.Location = New System.Drawing.Point(0, 185)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(512, 22)
        Me.Label30.TabIndex = 11
        Me.Label30.Text = "Additional Address - 5"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_Add5_05
        '
        Me.Txt_Add5_05.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add5_05.Location = New System.Drawing.Point(151, 126)
        Me.Txt_Add5_05.MaxLength = 50
        Me.Txt_Add5_05.Name = "Txt_Add5_05"
        Me.Txt_Add5_05.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add5_05.TabIndex = 9
        Me.Txt_Add5_05.Tag = "Address 05 - Line 05"
        '
        'Txt_Add4_05
        '
        Me.Txt_Add4_05.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add4_05.Location = New System.Drawing.Point(151, 95)
        Me.Txt_Add4_05.MaxLength = 50
        Me.Txt_Add4_05.Name = "Txt_Add4_05"
        Me.Txt_Add4_05.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add4_05.TabIndex = 8
        Me.Txt_Add4_05.Tag = "Address 05 - Line 04"
        '
        'Txt_Add3_05
        '
        Me.Txt_Add3_05.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add3_05.Location = New System.Drawing.Point(151, 64)
        Me.Txt_Add3_05.MaxLength = 50
        Me.Txt_Add3_05.Name = "Txt_Add3_05"
        Me.Txt_Add3_05.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add3_05.TabIndex = 7
        Me.Txt_Add3_05.Tag = "Address 05 - Line 03"
        '
        'Txt_Add2_05
        '
        Me.Txt_Add2_05.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add2_05.Location = New System.Drawing.Point(151, 33)
        Me.Txt_Add2_05.MaxLength = 50
        Me.Txt_Add2_05.Name = "Txt_Add2_05"
        Me.Txt_Add2_05.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add2_05.TabIndex = 6
        Me.Txt_Add2_05.Tag = "Address 05 - Line 02"
        '
        'Txt_Add1_05
        '
        Me.Txt_Add1_05.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Add1_05.Location = New System.Drawing.Point(151, 4)
        Me.Txt_Add1_05.MaxLength = 50
        Me.Txt_Add1_05.Name = "Txt_Add1_05"
        Me.Txt_Add1_05.Size = New System.Drawing.Size(253, 25)
        Me.Txt_Add1_05.TabIndex = 5
        Me.Txt_Add1_05.Tag = "Address 05 - Line 01"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(21, 132)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(121, 18)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Address Line 05"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(21, 102)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(121, 18)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "Address Line 04"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(21, 72)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(121, 18)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Address Line 03"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(21, 39)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(121, 18)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Address Line 02"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(21, 7)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(121, 18)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Address Line 01"
        '
        'Cbo_Zone_Master_01
        '
        Me.Cbo_Zone_Master_01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Zone_Master_01.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Zone_Master_01.FormattingEnabled = True
        Me.Cbo_Zone_Master_01.Location = New System.Drawing.Point(151, 155)
        Me.Cbo_Zone_Master_01.Name = "Cbo_Zone_Master_01"
        Me.Cbo_Zone_Master_01.Size = New System.Drawing.Size(141, 24)
        Me.Cbo_Zone_Master_01.TabIndex = 63
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(103, 162)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(39, 15)
        Me.Label31.TabIndex = 62
        Me.Label31.Text = "ZONE"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cbo_Zone_Master_02
        '
        Me.Cbo_Zone_Master_02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Zone_Master_02.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Zone_Master_02.FormattingEnabled = True
        Me.Cbo_Zone_Master_02.Location = New System.Drawing.Point(151, 157)
        Me.Cbo_Zone_Master_02.Name = "Cbo_Zone_Master_02"
        Me.Cbo_Zone_Master_02.Size = New System.Drawing.Size(141, 24)
        Me.Cbo_Zone_Master_02.TabIndex = 65
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(103, 165)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(39, 15)
        Me.Label32.TabIndex = 64
        Me.Label32.Text = "ZONE"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cbo_Zone_Master_03
        '
        Me.Cbo_Zone_Master_03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Zone_Master_03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Zone_Master_03.FormattingEnabled = True
        Me.Cbo_Zone_Master_03.Location = New System.Drawing.Point(151, 158)
        Me.Cbo_Zone_Master_03.Name = "Cbo_Zone_Master_03"
        Me.Cbo_Zone_Master_03.Size = New System.Drawing.Size(141, 24)
        Me.Cbo_Zone_Master_03.TabIndex = 65
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(103, 165)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(39, 15)
        Me.Label33.TabIndex = 64
        Me.Label33.Text = "ZONE"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cbo_Zone_Master_04
        '
        Me.Cbo_Zone_Master_04.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Zone_Master_04.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Zone_Master_04.FormattingEnabled = True
        Me.Cbo_Zone_Master_04.Location = New System.Drawing.Point(151, 158)
        Me.Cbo_Zone_Master_04.Name = "Cbo_Zone_Master_04"
        Me.Cbo_Zone_Master_04.Size = New System.Drawing.Size(141, 24)
        Me.Cbo_Zone_Master_04.TabIndex = 65
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(103, 165)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(39, 15)
        Me.Label34.TabIndex = 64
        Me.Label34.Text = "ZONE"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cbo_Zone_Master_05
        '
        Me.Cbo_Zone_Master_05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Zone_Master_05.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Zone_Master_05.FormattingEnabled = True
        Me.Cbo_Zone_Master_05.Location = New System.Drawing.Point(151, 156)
        Me.Cbo_Zone_Master_05.Name = "Cbo_Zone_Master_05"
        Me.Cbo_Zone_Master_05.Size = New System.Drawing.Size(141, 24)
        Me.Cbo_Zone_Master_05.TabIndex = 65
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(103, 164)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(39, 15)
        Me.Label35.TabIndex = 64
        Me.Label35.Text = "ZONE"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frm_Customer_Master_Additional_Add
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(563, 370)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Customer_Master_Additional_Add"
        Me.Text = "Additional Address"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Txt_Add1_01 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Add2_01 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add5_01 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add4_01 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add3_01 As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Txt_Add5_02 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add4_02 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add3_02 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add2_02 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add1_02 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Txt_Add5_03 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add4_03 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add3_03 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add2_03 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add1_03 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Txt_Add5_04 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add4_04 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add3_04 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add2_04 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add1_04 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Txt_Add5_05 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add4_05 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add3_05 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add2_05 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Add1_05 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Key_Board As System.Windows.Forms.Button
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Cbo_Zone_Master_01 As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Zone_Master_02 As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Zone_Master_03 As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Zone_Master_04 As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Zone_Master_05 As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
End Class
