<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FI_GRP_MASTER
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
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_Grp_Cd = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_Grp_SName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_Grp_Name = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_Grp_SName_SL = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Cbo_For_Grp = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cbo_Group_YN = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Db_Order_By = New System.Windows.Forms.NumericUpDown()
        Me.LBL_ACTION = New System.Windows.Forms.Label()
        Me.Cmd_MB_New = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Delete = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Order_By, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "0,0,0,0,0,85,Columns:"
        Me.fg1.Location = New System.Drawing.Point(8, 8)
        Me.fg1.Name = "fg1"
        Me.fg1.Size = New System.Drawing.Size(520, 400)
        Me.fg1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(540, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Code :"
        '
        'Txt_Grp_Cd
        '
        Me.Txt_Grp_Cd.Location = New System.Drawing.Point(690, 12)
        Me.Txt_Grp_Cd.Name = "Txt_Grp_Cd"
        Me.Txt_Grp_Cd.Size = New System.Drawing.Size(200, 20)
        Me.Txt_Grp_Cd.TabIndex = 1
        Me.Txt_Grp_Cd.ReadOnly = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(540, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Short Name :"
        '
        'Txt_Grp_SName
        '
        Me.Txt_Grp_SName.Location = New System.Drawing.Point(690, 44)
        Me.Txt_Grp_SName.Name = "Txt_Grp_SName"
        Me.Txt_Grp_SName.Size = New System.Drawing.Size(200, 20)
        Me.Txt_Grp_SName.TabIndex = 2
        Me.Txt_Grp_SName.MaxLength = 50
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(540, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Name :"
        '
        'Txt_Grp_Name
        '
        Me.Txt_Grp_Name.Location = New System.Drawing.Point(690, 76)
        Me.Txt_Grp_Name.Name = "Txt_Grp_Name"
        Me.Txt_Grp_Name.Size = New System.Drawing.Size(200, 20)
        Me.Txt_Grp_Name.TabIndex = 3
        Me.Txt_Grp_Name.MaxLength = 50
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(540, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Second Language Name :"
        '
        'Txt_Grp_SName_SL
        '
        Me.Txt_Grp_SName_SL.Location = New System.Drawing.Point(690, 108)
        Me.Txt_Grp_SName_SL.Name = "Txt_Grp_SName_SL"
        Me.Txt_Grp_SName_SL.Size = New System.Drawing.Size(200, 20)
        Me.Txt_Grp_SName_SL.TabIndex = 4
        Me.Txt_Grp_SName_SL.MaxLength = 100
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(540, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Under Group :"
        '
        'Cbo_For_Grp
        '
        Me.Cbo_For_Grp.Location = New System.Drawing.Point(690, 140)
        Me.Cbo_For_Grp.Name = "Cbo_For_Grp"
        Me.Cbo_For_Grp.Size = New System.Drawing.Size(200, 20)
        Me.Cbo_For_Grp.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(540, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Group (Y/N) :"
        '
        'Cbo_Group_YN
        '
        Me.Cbo_Group_YN.Location = New System.Drawing.Point(690, 172)
        Me.Cbo_Group_YN.Name = "Cbo_Group_YN"
        Me.Cbo_Group_YN.Size = New System.Drawing.Size(200, 20)
        Me.Cbo_Group_YN.TabIndex = 6
        Me.Cbo_Group_YN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(540, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Order By :"
        '
        'Db_Order_By
        '
        Me.Db_Order_By.Location = New System.Drawing.Point(690, 204)
        Me.Db_Order_By.Name = "Db_Order_By"
        Me.Db_Order_By.Size = New System.Drawing.Size(200, 20)
        Me.Db_Order_By.TabIndex = 7
        Me.Db_Order_By.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'LBL_ACTION
        '
        Me.LBL_ACTION.AutoSize = True
        Me.LBL_ACTION.Location = New System.Drawing.Point(540, 240)
        Me.LBL_ACTION.Name = "LBL_ACTION"
        Me.LBL_ACTION.Text = "ADD"
        Me.LBL_ACTION.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LBL_ACTION.ForeColor = System.Drawing.Color.Maroon
        '
        'Cmd_MB_New
        '
        Me.Cmd_MB_New.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_New.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_New.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_New.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_New.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_New.Location = New System.Drawing.Point(540, 272)
        Me.Cmd_MB_New.Name = "Cmd_MB_New"
        Me.Cmd_MB_New.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_New.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_New.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_New.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_New.Radius = 10
        Me.Cmd_MB_New.Size = New System.Drawing.Size(170, 45)
        Me.Cmd_MB_New.TabIndex = 8
        Me.Cmd_MB_New.Text = "New"
        Me.Cmd_MB_New.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Save
        '
        Me.Cmd_MB_Save.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Save.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Save.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Save.Location = New System.Drawing.Point(720, 272)
        Me.Cmd_MB_Save.Name = "Cmd_MB_Save"
        Me.Cmd_MB_Save.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save.Radius = 10
        Me.Cmd_MB_Save.Size = New System.Drawing.Size(170, 45)
        Me.Cmd_MB_Save.TabIndex = 9
        Me.Cmd_MB_Save.Text = "Save"
        Me.Cmd_MB_Save.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Delete
        '
        Me.Cmd_MB_Delete.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Delete.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Delete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Delete.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Delete.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Delete.Location = New System.Drawing.Point(540, 327)
        Me.Cmd_MB_Delete.Name = "Cmd_MB_Delete"
        Me.Cmd_MB_Delete.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Delete.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Delete.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Delete.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Delete.Radius = 10
        Me.Cmd_MB_Delete.Size = New System.Drawing.Size(170, 45)
        Me.Cmd_MB_Delete.TabIndex = 10
        Me.Cmd_MB_Delete.Text = "Delete"
        Me.Cmd_MB_Delete.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(720, 327)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(170, 45)
        Me.Cmd_MB_Exit.TabIndex = 11
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Frm_FI_GRP_MASTER
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(900, 418)
        Me.Controls.Add(Me.fg1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_Grp_Cd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_Grp_SName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_Grp_Name)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Txt_Grp_SName_SL)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Cbo_For_Grp)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Cbo_Group_YN)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Db_Order_By)
        Me.Controls.Add(Me.LBL_ACTION)
        Me.Controls.Add(Me.Cmd_MB_New)
        Me.Controls.Add(Me.Cmd_MB_Save)
        Me.Controls.Add(Me.Cmd_MB_Delete)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FI_GRP_MASTER"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Menu Group Master"
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Order_By, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Grp_Cd As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Grp_SName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Grp_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_Grp_SName_SL As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cbo_For_Grp As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Group_YN As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Db_Order_By As System.Windows.Forms.NumericUpDown
    Friend WithEvents LBL_ACTION As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_New As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Save As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Delete As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
