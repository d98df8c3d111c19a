<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Delete_Items_Multi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Delete_Items_Multi))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Pnl_Header = New System.Windows.Forms.Panel()
        Me.Cmd_Fill_Data = New System.Windows.Forms.Button()
        Me.Cbo_Group = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Pnl_Grid = New System.Windows.Forms.Panel()
        Me.Chk_Select_All = New System.Windows.Forms.CheckBox()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Button = New System.Windows.Forms.Panel()
        Me.Cmd_Cancel = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.Pnl_Header.SuspendLayout()
        Me.Pnl_Grid.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Button.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Pnl_Header)
        Me.Panel2.Controls.Add(Me.Cmd_Exit)
        Me.Panel2.Controls.Add(Me.Pnl_Grid)
        Me.Panel2.Location = New System.Drawing.Point(9, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(572, 454)
        Me.Panel2.TabIndex = 4
        '
        'Pnl_Header
        '
        Me.Pnl_Header.Controls.Add(Me.Cmd_Fill_Data)
        Me.Pnl_Header.Controls.Add(Me.Cbo_Group)
        Me.Pnl_Header.Controls.Add(Me.Label1)
        Me.Pnl_Header.Location = New System.Drawing.Point(10, 3)
        Me.Pnl_Header.Name = "Pnl_Header"
        Me.Pnl_Header.Size = New System.Drawing.Size(444, 106)
        Me.Pnl_Header.TabIndex = 6
        '
        'Cmd_Fill_Data
        '
        Me.Cmd_Fill_Data.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Fill_Data.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Fill_Data.Location = New System.Drawing.Point(192, 54)
        Me.Cmd_Fill_Data.Name = "Cmd_Fill_Data"
        Me.Cmd_Fill_Data.Size = New System.Drawing.Size(93, 38)
        Me.Cmd_Fill_Data.TabIndex = 12
        Me.Cmd_Fill_Data.Text = "Fill Data"
        Me.Cmd_Fill_Data.UseVisualStyleBackColor = False
        '
        'Cbo_Group
        '
        Me.Cbo_Group.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Group.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Group.FormattingEnabled = True
        Me.Cbo_Group.Location = New System.Drawing.Point(109, 8)
        Me.Cbo_Group.Name = "Cbo_Group"
        Me.Cbo_Group.Size = New System.Drawing.Size(326, 32)
        Me.Cbo_Group.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 19)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Group Name"
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.BackColor = System.Drawing.Color.LemonChiffon
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.ForeColor = System.Drawing.Color.Indigo
        Me.Cmd_Exit.Location = New System.Drawing.Point(460, 14)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(109, 39)
        Me.Cmd_Exit.TabIndex = 5
        Me.Cmd_Exit.Text = "E&xit"
        Me.Cmd_Exit.UseVisualStyleBackColor = False
        '
        'Pnl_Grid
        '
        Me.Pnl_Grid.Controls.Add(Me.Chk_Select_All)
        Me.Pnl_Grid.Controls.Add(Me.fg1)
        Me.Pnl_Grid.Location = New System.Drawing.Point(11, 115)
        Me.Pnl_Grid.Name = "Pnl_Grid"
        Me.Pnl_Grid.Size = New System.Drawing.Size(546, 325)
        Me.Pnl_Grid.TabIndex = 4
        '
        'Chk_Select_All
        '
        Me.Chk_Select_All.AutoSize = True
        Me.Chk_Select_All.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Select_All.Location = New System.Drawing.Point(14, 299)
        Me.Chk_Select_All.Name = "Chk_Select_All"
        Me.Chk_Select_All.Size = New System.Drawing.Size(88, 20)
        Me.Chk_Select_All.TabIndex = 11
        Me.Chk_Select_All.Text = "Select All"
        Me.Chk_Select_All.UseVisualStyleBackColor = True
        '
        'fg1
        '
        Me.fg1.ColumnInfo = resources.GetString("fg1.ColumnInfo")
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(2, 6)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(559, 274)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 10
        '
        'Pnl_Button
        '
        Me.Pnl_Button.Controls.Add(Me.Cmd_Cancel)
        Me.Pnl_Button.Controls.Add(Me.Cmd_Save)
        Me.Pnl_Button.Location = New System.Drawing.Point(9, 475)
        Me.Pnl_Button.Name = "Pnl_Button"
        Me.Pnl_Button.Size = New System.Drawing.Size(538, 51)
        Me.Pnl_Button.TabIndex = 6
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Cancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Cancel.Location = New System.Drawing.Point(438, 6)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.Size = New System.Drawing.Size(87, 38)
        Me.Cmd_Cancel.TabIndex = 10
        Me.Cmd_Cancel.Text = "Cancel"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_Save
        '
        Me.Cmd_Save.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(10, 6)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(87, 38)
        Me.Cmd_Save.TabIndex = 7
        Me.Cmd_Save.Text = "&Apply"
        Me.Cmd_Save.UseVisualStyleBackColor = False
        '
        'Frm_Delete_Items_Multi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(609, 538)
        Me.Controls.Add(Me.Pnl_Button)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "Frm_Delete_Items_Multi"
        Me.Text = "Delete items (Group Wise)"
        Me.Panel2.ResumeLayout(False)
        Me.Pnl_Header.ResumeLayout(False)
        Me.Pnl_Header.PerformLayout()
        Me.Pnl_Grid.ResumeLayout(False)
        Me.Pnl_Grid.PerformLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Button.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Header As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Fill_Data As System.Windows.Forms.Button
    Friend WithEvents Cbo_Group As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Pnl_Grid As System.Windows.Forms.Panel
    Friend WithEvents Chk_Select_All As System.Windows.Forms.CheckBox
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Pnl_Button As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Cancel As System.Windows.Forms.Button
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
End Class
