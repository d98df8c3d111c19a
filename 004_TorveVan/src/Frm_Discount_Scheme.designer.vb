<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Discount_Scheme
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Discount_Scheme))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dt_To_Dt = New System.Windows.Forms.DateTimePicker()
        Me.DT_From_Time = New System.Windows.Forms.DateTimePicker()
        Me.Dt_From_Dt = New System.Windows.Forms.DateTimePicker()
        Me.DT_To_Time = New System.Windows.Forms.DateTimePicker()
        Me.Cbo_Discounted_By = New System.Windows.Forms.ComboBox()
        Me.Ckh_For_Mode = New System.Windows.Forms.CheckedListBox()
        Me.Cbo_Status = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Txt_Remarks = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Cbo_Group = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Unique_ID = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Cmd_Reset = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Cmd_Fill_Data = New System.Windows.Forms.Button()
        Me.Chk_Loc_Code = New System.Windows.Forms.CheckedListBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Location"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Dt_To_Dt
        '
        Me.Dt_To_Dt.CustomFormat = ""
        Me.Dt_To_Dt.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To_Dt.Location = New System.Drawing.Point(330, 71)
        Me.Dt_To_Dt.Name = "Dt_To_Dt"
        Me.Dt_To_Dt.Size = New System.Drawing.Size(237, 29)
        Me.Dt_To_Dt.TabIndex = 5
        '
        'DT_From_Time
        '
        Me.DT_From_Time.CustomFormat = "HH:mm tt"
        Me.DT_From_Time.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DT_From_Time.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DT_From_Time.Location = New System.Drawing.Point(87, 103)
        Me.DT_From_Time.Name = "DT_From_Time"
        Me.DT_From_Time.Size = New System.Drawing.Size(200, 29)
        Me.DT_From_Time.TabIndex = 10
        '
        'Dt_From_Dt
        '
        Me.Dt_From_Dt.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From_Dt.Location = New System.Drawing.Point(87, 72)
        Me.Dt_From_Dt.Name = "Dt_From_Dt"
        Me.Dt_From_Dt.Size = New System.Drawing.Size(237, 29)
        Me.Dt_From_Dt.TabIndex = 11
        '
        'DT_To_Time
        '
        Me.DT_To_Time.CustomFormat = "HH:mm tt"
        Me.DT_To_Time.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DT_To_Time.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DT_To_Time.Location = New System.Drawing.Point(87, 135)
        Me.DT_To_Time.Name = "DT_To_Time"
        Me.DT_To_Time.Size = New System.Drawing.Size(200, 29)
        Me.DT_To_Time.TabIndex = 12
        '
        'Cbo_Discounted_By
        '
        Me.Cbo_Discounted_By.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Discounted_By.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Discounted_By.FormattingEnabled = True
        Me.Cbo_Discounted_By.Location = New System.Drawing.Point(560, 37)
        Me.Cbo_Discounted_By.Name = "Cbo_Discounted_By"
        Me.Cbo_Discounted_By.Size = New System.Drawing.Size(193, 30)
        Me.Cbo_Discounted_By.TabIndex = 13
        '
        'Ckh_For_Mode
        '
        Me.Ckh_For_Mode.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ckh_For_Mode.FormattingEnabled = True
        Me.Ckh_For_Mode.Location = New System.Drawing.Point(561, 72)
        Me.Ckh_For_Mode.Name = "Ckh_For_Mode"
        Me.Ckh_For_Mode.Size = New System.Drawing.Size(192, 88)
        Me.Ckh_For_Mode.TabIndex = 15
        '
        'Cbo_Status
        '
        Me.Cbo_Status.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Status.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Status.FormattingEnabled = True
        Me.Cbo_Status.Location = New System.Drawing.Point(560, 5)
        Me.Cbo_Status.Name = "Cbo_Status"
        Me.Cbo_Status.Size = New System.Drawing.Size(193, 30)
        Me.Cbo_Status.TabIndex = 16
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Chk_Loc_Code)
        Me.Panel1.Controls.Add(Me.Txt_Remarks)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Cbo_Group)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Cbo_Status)
        Me.Panel1.Controls.Add(Me.Ckh_For_Mode)
        Me.Panel1.Controls.Add(Me.Cbo_Discounted_By)
        Me.Panel1.Controls.Add(Me.DT_To_Time)
        Me.Panel1.Controls.Add(Me.Dt_From_Dt)
        Me.Panel1.Controls.Add(Me.DT_From_Time)
        Me.Panel1.Controls.Add(Me.Dt_To_Dt)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txt_Unique_ID)
        Me.Panel1.Location = New System.Drawing.Point(6, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(767, 168)
        Me.Panel1.TabIndex = 0
        '
        'Txt_Remarks
        '
        Me.Txt_Remarks.Location = New System.Drawing.Point(330, 15)
        Me.Txt_Remarks.Name = "Txt_Remarks"
        Me.Txt_Remarks.Size = New System.Drawing.Size(171, 20)
        Me.Txt_Remarks.TabIndex = 29
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(376, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 18)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Remarks"
        '
        'Cbo_Group
        '
        Me.Cbo_Group.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Group.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Group.FormattingEnabled = True
        Me.Cbo_Group.Location = New System.Drawing.Point(301, 128)
        Me.Cbo_Group.Name = "Cbo_Group"
        Me.Cbo_Group.Size = New System.Drawing.Size(250, 30)
        Me.Cbo_Group.TabIndex = 25
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(302, 108)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 18)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Group (NA for all)"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(480, 66)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 18)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "For Mode"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(443, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(114, 18)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Discounted BY"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(501, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 18)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Status"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 18)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "To Time"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(-3, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 18)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "From Time"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(333, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 18)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "To Dt."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 18)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "From Dt."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_Unique_ID
        '
        Me.txt_Unique_ID.Location = New System.Drawing.Point(516, 87)
        Me.txt_Unique_ID.Name = "txt_Unique_ID"
        Me.txt_Unique_ID.Size = New System.Drawing.Size(61, 20)
        Me.txt_Unique_ID.TabIndex = 1
        Me.txt_Unique_ID.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.fg1)
        Me.Panel2.Location = New System.Drawing.Point(7, 176)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(765, 265)
        Me.Panel2.TabIndex = 1
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(765, 265)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 9
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Cmd_Exit)
        Me.Panel3.Controls.Add(Me.Cmd_Reset)
        Me.Panel3.Controls.Add(Me.Cmd_Save)
        Me.Panel3.Location = New System.Drawing.Point(236, 463)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(526, 61)
        Me.Panel3.TabIndex = 2
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.Location = New System.Drawing.Point(373, 13)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(131, 40)
        Me.Cmd_Exit.TabIndex = 30
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_Reset
        '
        Me.Cmd_Reset.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Reset.Location = New System.Drawing.Point(198, 13)
        Me.Cmd_Reset.Name = "Cmd_Reset"
        Me.Cmd_Reset.Size = New System.Drawing.Size(131, 40)
        Me.Cmd_Reset.TabIndex = 29
        Me.Cmd_Reset.Text = "Reset"
        Me.Cmd_Reset.UseVisualStyleBackColor = True
        '
        'Cmd_Save
        '
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(23, 13)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(131, 40)
        Me.Cmd_Save.TabIndex = 28
        Me.Cmd_Save.Text = "Save"
        Me.Cmd_Save.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Cmd_Fill_Data)
        Me.Panel4.Location = New System.Drawing.Point(14, 463)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(195, 58)
        Me.Panel4.TabIndex = 3
        '
        'Cmd_Fill_Data
        '
        Me.Cmd_Fill_Data.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Fill_Data.Location = New System.Drawing.Point(24, 13)
        Me.Cmd_Fill_Data.Name = "Cmd_Fill_Data"
        Me.Cmd_Fill_Data.Size = New System.Drawing.Size(131, 40)
        Me.Cmd_Fill_Data.TabIndex = 27
        Me.Cmd_Fill_Data.Text = "Fill Data"
        Me.Cmd_Fill_Data.UseVisualStyleBackColor = True
        '
        'Chk_Loc_Code
        '
        Me.Chk_Loc_Code.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Loc_Code.FormattingEnabled = True
        Me.Chk_Loc_Code.Location = New System.Drawing.Point(87, 5)
        Me.Chk_Loc_Code.Name = "Chk_Loc_Code"
        Me.Chk_Loc_Code.Size = New System.Drawing.Size(237, 64)
        Me.Chk_Loc_Code.TabIndex = 30
        '
        'Frm_Discount_Scheme
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 536)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Discount_Scheme"
        Me.Tag = "1074"
        Me.Text = "Discount / Happy hour Configurations"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_To_Dt As System.Windows.Forms.DateTimePicker
    Friend WithEvents DT_From_Time As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_From_Dt As System.Windows.Forms.DateTimePicker
    Friend WithEvents DT_To_Time As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cbo_Discounted_By As System.Windows.Forms.ComboBox
    Friend WithEvents Ckh_For_Mode As System.Windows.Forms.CheckedListBox
    Friend WithEvents Cbo_Status As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txt_Unique_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cbo_Group As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txt_Remarks As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Cmd_Reset As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Fill_Data As System.Windows.Forms.Button
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Chk_Loc_Code As System.Windows.Forms.CheckedListBox
End Class
