<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Pending_Bill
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Pending_Bill))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Sale_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Chk_Date_Filter = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cmd_MN_Customer_OutStadning = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(76, 12)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(162, 35)
        Me.Dt_From.TabIndex = 1
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(325, 12)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(172, 35)
        Me.Dt_To.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(270, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To :"
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.False
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Ungrouped
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(13, 271)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.BLACK
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(132, 58)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.False
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Right
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.M1
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Sale_Summary
        '
        Me.Cmd_MD_Sale_Summary.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.False
        Me.Cmd_MD_Sale_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Sale_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Sale_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Sale_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Sale_Summary.GlowingingSpeed = 5000
        Me.Cmd_MD_Sale_Summary.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Ungrouped
        Me.Cmd_MD_Sale_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Sale_Summary.Location = New System.Drawing.Point(188, 271)
        Me.Cmd_MD_Sale_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_Summary.Name = "Cmd_MD_Sale_Summary"
        Me.Cmd_MD_Sale_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.BLACK
        Me.Cmd_MD_Sale_Summary.Size = New System.Drawing.Size(132, 58)
        Me.Cmd_MD_Sale_Summary.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.False
        Me.Cmd_MD_Sale_Summary.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Right
        Me.Cmd_MD_Sale_Summary.TabIndex = 5
        Me.Cmd_MD_Sale_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.M1
        Me.Cmd_MD_Sale_Summary.Text = "Process"
        Me.Cmd_MD_Sale_Summary.UseVisualStyleBackColor = True
        '
        'Chk_Date_Filter
        '
        Me.Chk_Date_Filter.AutoSize = True
        Me.Chk_Date_Filter.Checked = True
        Me.Chk_Date_Filter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Date_Filter.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Date_Filter.Location = New System.Drawing.Point(179, 53)
        Me.Chk_Date_Filter.Name = "Chk_Date_Filter"
        Me.Chk_Date_Filter.Size = New System.Drawing.Size(169, 28)
        Me.Chk_Date_Filter.TabIndex = 6
        Me.Chk_Date_Filter.Text = "Date Filtration"
        Me.Chk_Date_Filter.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(15, 87)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(482, 178)
        Me.Panel1.TabIndex = 7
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
        Me.fg1.Size = New System.Drawing.Size(482, 178)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 10
        '
        'Cmd_MN_Customer_OutStadning
        '
        Me.Cmd_MN_Customer_OutStadning.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.False
        Me.Cmd_MN_Customer_OutStadning.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MN_Customer_OutStadning.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MN_Customer_OutStadning.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MN_Customer_OutStadning.FlatAppearance.BorderSize = 0
        Me.Cmd_MN_Customer_OutStadning.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MN_Customer_OutStadning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MN_Customer_OutStadning.GlowingingSpeed = 5000
        Me.Cmd_MN_Customer_OutStadning.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Ungrouped
        Me.Cmd_MN_Customer_OutStadning.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MN_Customer_OutStadning.Location = New System.Drawing.Point(363, 271)
        Me.Cmd_MN_Customer_OutStadning.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MN_Customer_OutStadning.Name = "Cmd_MN_Customer_OutStadning"
        Me.Cmd_MN_Customer_OutStadning.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MN_Customer_OutStadning.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MN_Customer_OutStadning.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Customer_OutStadning.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Customer_OutStadning.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.BLACK
        Me.Cmd_MN_Customer_OutStadning.Size = New System.Drawing.Size(132, 58)
        Me.Cmd_MN_Customer_OutStadning.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.False
        Me.Cmd_MN_Customer_OutStadning.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Right
        Me.Cmd_MN_Customer_OutStadning.TabIndex = 8
        Me.Cmd_MN_Customer_OutStadning.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.M1
        Me.Cmd_MN_Customer_OutStadning.Text = "Customer Outstanding (Corporate)"
        Me.Cmd_MN_Customer_OutStadning.UseVisualStyleBackColor = True
        '
        'Frm_Pending_Bill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(509, 340)
        Me.Controls.Add(Me.Cmd_MN_Customer_OutStadning)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Chk_Date_Filter)
        Me.Controls.Add(Me.Cmd_MD_Sale_Summary)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frm_Pending_Bill"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pending Bill Statement"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Sale_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Chk_Date_Filter As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MN_Customer_OutStadning As ThinkSoftLib001.ThinkSoftLib001
End Class
