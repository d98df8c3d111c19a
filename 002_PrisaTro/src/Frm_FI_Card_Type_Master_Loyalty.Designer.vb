<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FI_Card_Type_Master_Loyalty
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FI_Card_Type_Master_Loyalty))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Pnl_Grid = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Entry_Data = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cmd_Cancel = New System.Windows.Forms.Button()
        Me.Cmd_Modify = New System.Windows.Forms.Button()
        Me.Cmd_Add = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Cmd_Delete = New System.Windows.Forms.Button()
        Me.Db_Card_ID = New System.Windows.Forms.NumericUpDown()
        Me.Cbo_Status = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.db_AED_Per_Point = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.db_Earn_Point_Per_Amount = New System.Windows.Forms.NumericUpDown()
        Me.Cmd_OSK = New System.Windows.Forms.Button()
        Me.Txt_Card_Name = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.Pnl_Grid.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Entry_Data.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Db_Card_ID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_AED_Per_Point, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_Earn_Point_Per_Amount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Exit)
        Me.Panel2.Controls.Add(Me.Pnl_Grid)
        Me.Panel2.Location = New System.Drawing.Point(3, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(512, 179)
        Me.Panel2.TabIndex = 3
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.BackColor = System.Drawing.Color.LemonChiffon
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.ForeColor = System.Drawing.Color.Indigo
        Me.Cmd_Exit.Location = New System.Drawing.Point(220, 2)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(109, 29)
        Me.Cmd_Exit.TabIndex = 5
        Me.Cmd_Exit.Text = "E&xit"
        Me.Cmd_Exit.UseVisualStyleBackColor = False
        '
        'Pnl_Grid
        '
        Me.Pnl_Grid.Controls.Add(Me.fg1)
        Me.Pnl_Grid.Location = New System.Drawing.Point(8, 34)
        Me.Pnl_Grid.Name = "Pnl_Grid"
        Me.Pnl_Grid.Size = New System.Drawing.Size(466, 142)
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
        Me.fg1.Size = New System.Drawing.Size(466, 142)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 10
        '
        'Pnl_Entry_Data
        '
        Me.Pnl_Entry_Data.Controls.Add(Me.Label4)
        Me.Pnl_Entry_Data.Controls.Add(Me.Panel1)
        Me.Pnl_Entry_Data.Controls.Add(Me.Db_Card_ID)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Status)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label5)
        Me.Pnl_Entry_Data.Controls.Add(Me.db_AED_Per_Point)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label1)
        Me.Pnl_Entry_Data.Controls.Add(Me.db_Earn_Point_Per_Amount)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cmd_OSK)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Card_Name)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label3)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label2)
        Me.Pnl_Entry_Data.Location = New System.Drawing.Point(3, 189)
        Me.Pnl_Entry_Data.Name = "Pnl_Entry_Data"
        Me.Pnl_Entry_Data.Size = New System.Drawing.Size(512, 185)
        Me.Pnl_Entry_Data.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(47, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Card ID"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Cancel)
        Me.Panel1.Controls.Add(Me.Cmd_Modify)
        Me.Panel1.Controls.Add(Me.Cmd_Add)
        Me.Panel1.Controls.Add(Me.Cmd_Save)
        Me.Panel1.Controls.Add(Me.Cmd_Delete)
        Me.Panel1.Location = New System.Drawing.Point(5, 135)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(503, 43)
        Me.Panel1.TabIndex = 15
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Cancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Cancel.Location = New System.Drawing.Point(397, 4)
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
        Me.Cmd_Modify.Location = New System.Drawing.Point(112, 4)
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
        Me.Cmd_Add.Location = New System.Drawing.Point(17, 4)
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
        Me.Cmd_Save.Location = New System.Drawing.Point(302, 4)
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
        Me.Cmd_Delete.Location = New System.Drawing.Point(207, 4)
        Me.Cmd_Delete.Name = "Cmd_Delete"
        Me.Cmd_Delete.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Delete.TabIndex = 6
        Me.Cmd_Delete.Text = "&Delete"
        Me.Cmd_Delete.UseVisualStyleBackColor = False
        '
        'Db_Card_ID
        '
        Me.Db_Card_ID.Enabled = False
        Me.Db_Card_ID.Location = New System.Drawing.Point(180, 95)
        Me.Db_Card_ID.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.Db_Card_ID.Name = "Db_Card_ID"
        Me.Db_Card_ID.Size = New System.Drawing.Size(77, 20)
        Me.Db_Card_ID.TabIndex = 14
        '
        'Cbo_Status
        '
        Me.Cbo_Status.FormattingEnabled = True
        Me.Cbo_Status.Location = New System.Drawing.Point(180, 72)
        Me.Cbo_Status.Name = "Cbo_Status"
        Me.Cbo_Status.Size = New System.Drawing.Size(154, 21)
        Me.Cbo_Status.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(25, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Status"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'db_AED_Per_Point
        '
        Me.db_AED_Per_Point.Location = New System.Drawing.Point(180, 50)
        Me.db_AED_Per_Point.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.db_AED_Per_Point.Name = "db_AED_Per_Point"
        Me.db_AED_Per_Point.Size = New System.Drawing.Size(154, 20)
        Me.db_AED_Per_Point.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Points for One Currency"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'db_Earn_Point_Per_Amount
        '
        Me.db_Earn_Point_Per_Amount.Location = New System.Drawing.Point(180, 27)
        Me.db_Earn_Point_Per_Amount.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.db_Earn_Point_Per_Amount.Name = "db_Earn_Point_Per_Amount"
        Me.db_Earn_Point_Per_Amount.Size = New System.Drawing.Size(154, 20)
        Me.db_Earn_Point_Per_Amount.TabIndex = 9
        '
        'Cmd_OSK
        '
        Me.Cmd_OSK.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_OSK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_OSK.Location = New System.Drawing.Point(402, 3)
        Me.Cmd_OSK.Name = "Cmd_OSK"
        Me.Cmd_OSK.Size = New System.Drawing.Size(50, 29)
        Me.Cmd_OSK.TabIndex = 8
        Me.Cmd_OSK.Text = "K/B"
        Me.Cmd_OSK.UseVisualStyleBackColor = False
        '
        'Txt_Card_Name
        '
        Me.Txt_Card_Name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Card_Name.Location = New System.Drawing.Point(180, 3)
        Me.Txt_Card_Name.Name = "Txt_Card_Name"
        Me.Txt_Card_Name.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Card_Name.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(158, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Earn Point Per Amount"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(47, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Card Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frm_FI_Card_Type_Master_Loyalty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(529, 392)
        Me.Controls.Add(Me.Pnl_Entry_Data)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "Frm_FI_Card_Type_Master_Loyalty"
        Me.Text = "Loyalty Card Master Screen"
        Me.Panel2.ResumeLayout(False)
        Me.Pnl_Grid.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Entry_Data.ResumeLayout(False)
        Me.Pnl_Entry_Data.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.Db_Card_ID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_AED_Per_Point, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_Earn_Point_Per_Amount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Pnl_Grid As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Pnl_Entry_Data As System.Windows.Forms.Panel
    Friend WithEvents Cmd_OSK As System.Windows.Forms.Button
    Friend WithEvents Txt_Card_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents db_Earn_Point_Per_Amount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents db_AED_Per_Point As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Status As System.Windows.Forms.ComboBox
    Friend WithEvents Db_Card_ID As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Cancel As System.Windows.Forms.Button
    Friend WithEvents Cmd_Modify As System.Windows.Forms.Button
    Friend WithEvents Cmd_Add As System.Windows.Forms.Button
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Cmd_Delete As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
