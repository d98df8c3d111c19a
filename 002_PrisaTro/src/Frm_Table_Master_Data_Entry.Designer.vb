<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Table_Master_Data_Entry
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
        Me.Cmd_Delete = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_Table_no = New System.Windows.Forms.TextBox()
        Me.lbl_Picutre_Path = New System.Windows.Forms.Label()
        Me.Cmd_Open_Folder = New System.Windows.Forms.Button()
        Me.Txt_path = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.DB_Nos_Of_Persons = New System.Windows.Forms.NumericUpDown()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cmd_Picture_Cancel = New System.Windows.Forms.Button()
        Me.Cmd_Image = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.db_IOT = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.DB_Nos_Of_Persons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.db_IOT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Delete)
        Me.Panel1.Controls.Add(Me.Cmd_Save)
        Me.Panel1.Controls.Add(Me.Cmd_Exit)
        Me.Panel1.Location = New System.Drawing.Point(47, 272)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(462, 49)
        Me.Panel1.TabIndex = 0
        '
        'Cmd_Delete
        '
        Me.Cmd_Delete.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Cmd_Delete.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Delete.Location = New System.Drawing.Point(201, 8)
        Me.Cmd_Delete.Name = "Cmd_Delete"
        Me.Cmd_Delete.Size = New System.Drawing.Size(103, 33)
        Me.Cmd_Delete.TabIndex = 2
        Me.Cmd_Delete.Text = "Delete"
        Me.Cmd_Delete.UseVisualStyleBackColor = False
        '
        'Cmd_Save
        '
        Me.Cmd_Save.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(41, 8)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(103, 33)
        Me.Cmd_Save.TabIndex = 1
        Me.Cmd_Save.Text = "Save"
        Me.Cmd_Save.UseVisualStyleBackColor = False
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.Location = New System.Drawing.Point(356, 8)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(103, 33)
        Me.Cmd_Exit.TabIndex = 0
        Me.Cmd_Exit.Text = "E&xit"
        Me.Cmd_Exit.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Table Number"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Maximum Sittings"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(80, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 18)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Picture"
        '
        'Txt_Table_no
        '
        Me.Txt_Table_no.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Table_no.Location = New System.Drawing.Point(151, 26)
        Me.Txt_Table_no.Name = "Txt_Table_no"
        Me.Txt_Table_no.Size = New System.Drawing.Size(346, 25)
        Me.Txt_Table_no.TabIndex = 0
        '
        'lbl_Picutre_Path
        '
        Me.lbl_Picutre_Path.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Picutre_Path.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Picutre_Path.Location = New System.Drawing.Point(224, 82)
        Me.lbl_Picutre_Path.Name = "lbl_Picutre_Path"
        Me.lbl_Picutre_Path.Size = New System.Drawing.Size(255, 35)
        Me.lbl_Picutre_Path.TabIndex = 7
        '
        'Cmd_Open_Folder
        '
        Me.Cmd_Open_Folder.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Cmd_Open_Folder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Open_Folder.Location = New System.Drawing.Point(481, 81)
        Me.Cmd_Open_Folder.Name = "Cmd_Open_Folder"
        Me.Cmd_Open_Folder.Size = New System.Drawing.Size(37, 38)
        Me.Cmd_Open_Folder.TabIndex = 8
        Me.Cmd_Open_Folder.Text = ".."
        Me.Cmd_Open_Folder.UseVisualStyleBackColor = False
        '
        'Txt_path
        '
        Me.Txt_path.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_path.Location = New System.Drawing.Point(151, 3)
        Me.Txt_path.Name = "Txt_path"
        Me.Txt_path.Size = New System.Drawing.Size(346, 20)
        Me.Txt_path.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(17, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 18)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Application Path"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'DB_Nos_Of_Persons
        '
        Me.DB_Nos_Of_Persons.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Nos_Of_Persons.Location = New System.Drawing.Point(151, 54)
        Me.DB_Nos_Of_Persons.Name = "DB_Nos_Of_Persons"
        Me.DB_Nos_Of_Persons.Size = New System.Drawing.Size(138, 25)
        Me.DB_Nos_Of_Persons.TabIndex = 11
        Me.DB_Nos_Of_Persons.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(30, 177)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(550, 74)
        Me.Panel2.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(23, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(515, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "The Picture File to be stored in [Application Folder]\Pictures\Tables"
        '
        'Cmd_Picture_Cancel
        '
        Me.Cmd_Picture_Cancel.AutoSize = True
        Me.Cmd_Picture_Cancel.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Cmd_Picture_Cancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Picture_Cancel.Image = My.Resources.Resources.delete
        Me.Cmd_Picture_Cancel.Location = New System.Drawing.Point(521, 81)
        Me.Cmd_Picture_Cancel.Name = "Cmd_Picture_Cancel"
        Me.Cmd_Picture_Cancel.Size = New System.Drawing.Size(38, 38)
        Me.Cmd_Picture_Cancel.TabIndex = 13
        Me.Cmd_Picture_Cancel.Text = ".."
        Me.Cmd_Picture_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_Image
        '
        Me.Cmd_Image.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.False
        Me.Cmd_Image.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Image.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Image.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Image.Enabled = False
        Me.Cmd_Image.FlatAppearance.BorderSize = 0
        Me.Cmd_Image.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Image.GlowingingSpeed = 5000
        Me.Cmd_Image.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.False
        Me.Cmd_Image.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Image.Location = New System.Drawing.Point(151, 82)
        Me.Cmd_Image.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Image.Name = "Cmd_Image"
        Me.Cmd_Image.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Image.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Image.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Image.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Image.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.False
        Me.Cmd_Image.Size = New System.Drawing.Size(50, 35)
        Me.Cmd_Image.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.True
        Me.Cmd_Image.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.False
        Me.Cmd_Image.TabIndex = 14
        Me.Cmd_Image.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.True
        Me.Cmd_Image.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(292, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(277, 14)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Maximum Sitting 1 will not prompt PAX Selection."
        '
        'db_IOT
        '
        Me.db_IOT.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.db_IOT.Location = New System.Drawing.Point(151, 123)
        Me.db_IOT.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.db_IOT.Name = "db_IOT"
        Me.db_IOT.Size = New System.Drawing.Size(138, 25)
        Me.db_IOT.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 40)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Ideal Occupation Time (in MIN)"
        '
        'Frm_Table_Master_Data_Entry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(592, 355)
        Me.ControlBox = False
        Me.Controls.Add(Me.db_IOT)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Cmd_Image)
        Me.Controls.Add(Me.Cmd_Picture_Cancel)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.DB_Nos_Of_Persons)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Txt_path)
        Me.Controls.Add(Me.Cmd_Open_Folder)
        Me.Controls.Add(Me.lbl_Picutre_Path)
        Me.Controls.Add(Me.Txt_Table_no)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Table_Master_Data_Entry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please enter table details"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DB_Nos_Of_Persons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.db_IOT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Table_no As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Picutre_Path As System.Windows.Forms.Label
    Friend WithEvents Cmd_Open_Folder As System.Windows.Forms.Button
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Txt_path As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DB_Nos_Of_Persons As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Picture_Cancel As System.Windows.Forms.Button
    Friend WithEvents Cmd_Delete As System.Windows.Forms.Button
    Friend WithEvents Cmd_Image As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents db_IOT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
