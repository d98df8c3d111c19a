<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Service_Provider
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Service_Provider))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Pnl_Grid = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cbo_Location = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Pnl_Entry_Data = New System.Windows.Forms.Panel()
        Me.Cmd_Service_Allocation = New System.Windows.Forms.Button()
        Me.Db_Service_Provider_ID = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Txt_Last_Name = New System.Windows.Forms.TextBox()
        Me.TXt_Mobile_No = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_Middle_name = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cmd_OSK = New System.Windows.Forms.Button()
        Me.Cbo_Active_InActive = New System.Windows.Forms.ComboBox()
        Me.Cbo_Loc_code = New System.Windows.Forms.ComboBox()
        Me.Txt_First_name = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cmd_Cancel = New System.Windows.Forms.Button()
        Me.Cmd_Modify = New System.Windows.Forms.Button()
        Me.Cmd_Add = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Cmd_Delete = New System.Windows.Forms.Button()
        Me.db_Comm_Per = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.Pnl_Grid.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Entry_Data.SuspendLayout()
        CType(Me.Db_Service_Provider_ID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.db_Comm_Per, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Exit)
        Me.Panel2.Controls.Add(Me.Pnl_Grid)
        Me.Panel2.Controls.Add(Me.Cbo_Location)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(4, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(478, 183)
        Me.Panel2.TabIndex = 2
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.BackColor = System.Drawing.Color.LemonChiffon
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.ForeColor = System.Drawing.Color.Indigo
        Me.Cmd_Exit.Location = New System.Drawing.Point(331, 2)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(109, 29)
        Me.Cmd_Exit.TabIndex = 5
        Me.Cmd_Exit.Text = "E&xit"
        Me.Cmd_Exit.UseVisualStyleBackColor = False
        '
        'Pnl_Grid
        '
        Me.Pnl_Grid.Controls.Add(Me.fg1)
        Me.Pnl_Grid.Location = New System.Drawing.Point(8, 39)
        Me.Pnl_Grid.Name = "Pnl_Grid"
        Me.Pnl_Grid.Size = New System.Drawing.Size(466, 131)
        Me.Pnl_Grid.TabIndex = 4
        '
        'fg1
        '
        Me.fg1.ColumnInfo = resources.GetString("fg1.ColumnInfo")
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(466, 131)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 10
        '
        'Cbo_Location
        '
        Me.Cbo_Location.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Location.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Location.FormattingEnabled = True
        Me.Cbo_Location.Location = New System.Drawing.Point(87, 4)
        Me.Cbo_Location.Name = "Cbo_Location"
        Me.Cbo_Location.Size = New System.Drawing.Size(203, 27)
        Me.Cbo_Location.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Location"
        '
        'Pnl_Entry_Data
        '
        Me.Pnl_Entry_Data.Controls.Add(Me.Label5)
        Me.Pnl_Entry_Data.Controls.Add(Me.db_Comm_Per)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cmd_Service_Allocation)
        Me.Pnl_Entry_Data.Controls.Add(Me.Db_Service_Provider_ID)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label11)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Last_Name)
        Me.Pnl_Entry_Data.Controls.Add(Me.TXt_Mobile_No)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label8)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Middle_name)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label6)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cmd_OSK)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Active_InActive)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Loc_code)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_First_name)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label4)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label3)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label2)
        Me.Pnl_Entry_Data.Location = New System.Drawing.Point(4, 189)
        Me.Pnl_Entry_Data.Name = "Pnl_Entry_Data"
        Me.Pnl_Entry_Data.Size = New System.Drawing.Size(478, 248)
        Me.Pnl_Entry_Data.TabIndex = 3
        '
        'Cmd_Service_Allocation
        '
        Me.Cmd_Service_Allocation.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Service_Allocation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Service_Allocation.Location = New System.Drawing.Point(193, 181)
        Me.Cmd_Service_Allocation.Name = "Cmd_Service_Allocation"
        Me.Cmd_Service_Allocation.Size = New System.Drawing.Size(125, 57)
        Me.Cmd_Service_Allocation.TabIndex = 22
        Me.Cmd_Service_Allocation.Text = "Service Allocation"
        Me.Cmd_Service_Allocation.UseVisualStyleBackColor = False
        '
        'Db_Service_Provider_ID
        '
        Me.Db_Service_Provider_ID.Location = New System.Drawing.Point(402, 54)
        Me.Db_Service_Provider_ID.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.Db_Service_Provider_ID.Name = "Db_Service_Provider_ID"
        Me.Db_Service_Provider_ID.Size = New System.Drawing.Size(63, 20)
        Me.Db_Service_Provider_ID.TabIndex = 21
        Me.Db_Service_Provider_ID.Visible = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(66, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 16)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Last Name"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Last_Name
        '
        Me.Txt_Last_Name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Last_Name.Location = New System.Drawing.Point(169, 74)
        Me.Txt_Last_Name.Name = "Txt_Last_Name"
        Me.Txt_Last_Name.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Last_Name.TabIndex = 19
        '
        'TXt_Mobile_No
        '
        Me.TXt_Mobile_No.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXt_Mobile_No.Location = New System.Drawing.Point(169, 97)
        Me.TXt_Mobile_No.Name = "TXt_Mobile_No"
        Me.TXt_Mobile_No.Size = New System.Drawing.Size(210, 22)
        Me.TXt_Mobile_No.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(66, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Mobile No"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Middle_name
        '
        Me.Txt_Middle_name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Middle_name.Location = New System.Drawing.Point(169, 51)
        Me.Txt_Middle_name.Name = "Txt_Middle_name"
        Me.Txt_Middle_name.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Middle_name.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(66, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Location"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_OSK
        '
        Me.Cmd_OSK.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_OSK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_OSK.Location = New System.Drawing.Point(415, 4)
        Me.Cmd_OSK.Name = "Cmd_OSK"
        Me.Cmd_OSK.Size = New System.Drawing.Size(50, 29)
        Me.Cmd_OSK.TabIndex = 8
        Me.Cmd_OSK.Text = "K/B"
        Me.Cmd_OSK.UseVisualStyleBackColor = False
        '
        'Cbo_Active_InActive
        '
        Me.Cbo_Active_InActive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Active_InActive.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Active_InActive.FormattingEnabled = True
        Me.Cbo_Active_InActive.Location = New System.Drawing.Point(169, 143)
        Me.Cbo_Active_InActive.Name = "Cbo_Active_InActive"
        Me.Cbo_Active_InActive.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Active_InActive.TabIndex = 6
        '
        'Cbo_Loc_code
        '
        Me.Cbo_Loc_code.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Loc_code.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Loc_code.FormattingEnabled = True
        Me.Cbo_Loc_code.Location = New System.Drawing.Point(169, 4)
        Me.Cbo_Loc_code.Name = "Cbo_Loc_code"
        Me.Cbo_Loc_code.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Loc_code.TabIndex = 5
        '
        'Txt_First_name
        '
        Me.Txt_First_name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_First_name.Location = New System.Drawing.Point(169, 28)
        Me.Txt_First_name.Name = "Txt_First_name"
        Me.Txt_First_name.Size = New System.Drawing.Size(210, 22)
        Me.Txt_First_name.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(119, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Status"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(66, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Middle name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(38, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "First Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Cancel)
        Me.Panel1.Controls.Add(Me.Cmd_Modify)
        Me.Panel1.Controls.Add(Me.Cmd_Add)
        Me.Panel1.Controls.Add(Me.Cmd_Save)
        Me.Panel1.Controls.Add(Me.Cmd_Delete)
        Me.Panel1.Location = New System.Drawing.Point(13, 444)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(478, 53)
        Me.Panel1.TabIndex = 4
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Cancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Cancel.Location = New System.Drawing.Point(383, 10)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Cancel.TabIndex = 10
        Me.Cmd_Cancel.Text = "Cancel"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_Modify
        '
        Me.Cmd_Modify.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Modify.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Modify.Location = New System.Drawing.Point(98, 10)
        Me.Cmd_Modify.Name = "Cmd_Modify"
        Me.Cmd_Modify.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Modify.TabIndex = 9
        Me.Cmd_Modify.Text = "Modify"
        Me.Cmd_Modify.UseVisualStyleBackColor = False
        '
        'Cmd_Add
        '
        Me.Cmd_Add.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Add.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Add.Location = New System.Drawing.Point(3, 10)
        Me.Cmd_Add.Name = "Cmd_Add"
        Me.Cmd_Add.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Add.TabIndex = 8
        Me.Cmd_Add.Text = "New"
        Me.Cmd_Add.UseVisualStyleBackColor = False
        '
        'Cmd_Save
        '
        Me.Cmd_Save.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(288, 10)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Save.TabIndex = 7
        Me.Cmd_Save.Text = "&Apply"
        Me.Cmd_Save.UseVisualStyleBackColor = False
        '
        'Cmd_Delete
        '
        Me.Cmd_Delete.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Delete.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Delete.Location = New System.Drawing.Point(193, 10)
        Me.Cmd_Delete.Name = "Cmd_Delete"
        Me.Cmd_Delete.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Delete.TabIndex = 6
        Me.Cmd_Delete.Text = "&Delete"
        Me.Cmd_Delete.UseVisualStyleBackColor = False
        '
        'db_Comm_Per
        '
        Me.db_Comm_Per.DecimalPlaces = 2
        Me.db_Comm_Per.Location = New System.Drawing.Point(169, 121)
        Me.db_Comm_Per.Name = "db_Comm_Per"
        Me.db_Comm_Per.Size = New System.Drawing.Size(84, 20)
        Me.db_Comm_Per.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(162, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Commission Percentage"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frm_Service_Provider
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(528, 505)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl_Entry_Data)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "Frm_Service_Provider"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Service Provider Master"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Pnl_Grid.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Entry_Data.ResumeLayout(False)
        Me.Pnl_Entry_Data.PerformLayout()
        CType(Me.Db_Service_Provider_ID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.db_Comm_Per, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Pnl_Grid As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cbo_Location As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Pnl_Entry_Data As System.Windows.Forms.Panel
    Friend WithEvents Cmd_OSK As System.Windows.Forms.Button
    Friend WithEvents Cbo_Loc_code As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_First_name As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Cancel As System.Windows.Forms.Button
    Friend WithEvents Cmd_Modify As System.Windows.Forms.Button
    Friend WithEvents Cmd_Add As System.Windows.Forms.Button
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Cmd_Delete As System.Windows.Forms.Button
    Friend WithEvents Txt_Middle_name As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TXt_Mobile_No As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Txt_Last_Name As System.Windows.Forms.TextBox
    Friend WithEvents Db_Service_Provider_ID As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cbo_Active_InActive As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Service_Allocation As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents db_Comm_Per As System.Windows.Forms.NumericUpDown
End Class
