<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Customer_Sale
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Customer_Sale))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cbo_Customer_Type = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.fg1_CUSTOMERS = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Cmd_Check_Delivery_Without_Customer = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_Date_Filter = New System.Windows.Forms.ComboBox()
        Me.Chk_Only_Summary = New System.Windows.Forms.CheckBox()
        Me.Chk_Select = New System.Windows.Forms.CheckBox()
        Me.Cmd_Report = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.fg1_CUSTOMERS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cbo_Customer_Type)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Dt_To)
        Me.Panel1.Controls.Add(Me.Dt_From)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(477, 100)
        Me.Panel1.TabIndex = 0
        '
        'Cbo_Customer_Type
        '
        Me.Cbo_Customer_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Customer_Type.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Customer_Type.FormattingEnabled = True
        Me.Cbo_Customer_Type.Location = New System.Drawing.Point(210, 55)
        Me.Cbo_Customer_Type.Name = "Cbo_Customer_Type"
        Me.Cbo_Customer_Type.Size = New System.Drawing.Size(183, 27)
        Me.Cbo_Customer_Type.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(97, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Customer Type "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(242, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "To :"
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(286, 7)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(172, 35)
        Me.Dt_To.TabIndex = 6
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(69, 8)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(162, 35)
        Me.Dt_From.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From :"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.fg1_CUSTOMERS)
        Me.Panel2.Location = New System.Drawing.Point(12, 126)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(477, 269)
        Me.Panel2.TabIndex = 1
        '
        'fg1_CUSTOMERS
        '
        Me.fg1_CUSTOMERS.ColumnInfo = resources.GetString("fg1_CUSTOMERS.ColumnInfo")
        Me.fg1_CUSTOMERS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1_CUSTOMERS.ExtendLastCol = True
        Me.fg1_CUSTOMERS.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1_CUSTOMERS.Location = New System.Drawing.Point(0, 0)
        Me.fg1_CUSTOMERS.Name = "fg1_CUSTOMERS"
        Me.fg1_CUSTOMERS.Rows.Count = 10
        Me.fg1_CUSTOMERS.Rows.DefaultSize = 17
        Me.fg1_CUSTOMERS.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1_CUSTOMERS.Size = New System.Drawing.Size(477, 269)
        Me.fg1_CUSTOMERS.StyleInfo = resources.GetString("fg1_CUSTOMERS.StyleInfo")
        Me.fg1_CUSTOMERS.TabIndex = 11
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Cmd_Check_Delivery_Without_Customer)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Cbo_Date_Filter)
        Me.Panel3.Controls.Add(Me.Chk_Only_Summary)
        Me.Panel3.Controls.Add(Me.Chk_Select)
        Me.Panel3.Controls.Add(Me.Cmd_Report)
        Me.Panel3.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(12, 398)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(477, 123)
        Me.Panel3.TabIndex = 2
        '
        'Cmd_Check_Delivery_Without_Customer
        '
        Me.Cmd_Check_Delivery_Without_Customer.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Check_Delivery_Without_Customer.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Check_Delivery_Without_Customer.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Check_Delivery_Without_Customer.FlatAppearance.BorderSize = 0
        Me.Cmd_Check_Delivery_Without_Customer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Check_Delivery_Without_Customer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Check_Delivery_Without_Customer.GlowingingSpeed = 5000
        Me.Cmd_Check_Delivery_Without_Customer.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Check_Delivery_Without_Customer.Location = New System.Drawing.Point(159, 77)
        Me.Cmd_Check_Delivery_Without_Customer.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Check_Delivery_Without_Customer.Name = "Cmd_Check_Delivery_Without_Customer"
        Me.Cmd_Check_Delivery_Without_Customer.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Check_Delivery_Without_Customer.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Check_Delivery_Without_Customer.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Check_Delivery_Without_Customer.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Check_Delivery_Without_Customer.Size = New System.Drawing.Size(175, 43)
        Me.Cmd_Check_Delivery_Without_Customer.TabIndex = 15
        Me.Cmd_Check_Delivery_Without_Customer.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Question
        Me.Cmd_Check_Delivery_Without_Customer.Text = "Delivery Invoice Wlithout Customer"
        Me.Cmd_Check_Delivery_Without_Customer.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(200, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Filter Date"
        '
        'Cbo_Date_Filter
        '
        Me.Cbo_Date_Filter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Date_Filter.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Date_Filter.FormattingEnabled = True
        Me.Cbo_Date_Filter.Location = New System.Drawing.Point(157, 50)
        Me.Cbo_Date_Filter.Name = "Cbo_Date_Filter"
        Me.Cbo_Date_Filter.Size = New System.Drawing.Size(179, 23)
        Me.Cbo_Date_Filter.TabIndex = 13
        '
        'Chk_Only_Summary
        '
        Me.Chk_Only_Summary.AutoSize = True
        Me.Chk_Only_Summary.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Only_Summary.Location = New System.Drawing.Point(351, 9)
        Me.Chk_Only_Summary.Name = "Chk_Only_Summary"
        Me.Chk_Only_Summary.Size = New System.Drawing.Size(109, 19)
        Me.Chk_Only_Summary.TabIndex = 12
        Me.Chk_Only_Summary.Text = "Only Summary"
        Me.Chk_Only_Summary.UseVisualStyleBackColor = True
        '
        'Chk_Select
        '
        Me.Chk_Select.AutoSize = True
        Me.Chk_Select.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Select.Location = New System.Drawing.Point(193, 4)
        Me.Chk_Select.Name = "Chk_Select"
        Me.Chk_Select.Size = New System.Drawing.Size(97, 23)
        Me.Chk_Select.TabIndex = 11
        Me.Chk_Select.Text = "Select All"
        Me.Chk_Select.UseVisualStyleBackColor = True
        '
        'Cmd_Report
        '
        Me.Cmd_Report.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Report.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Report.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Report.FlatAppearance.BorderSize = 0
        Me.Cmd_Report.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Report.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Report.GlowingingSpeed = 5000
        Me.Cmd_Report.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Report.Location = New System.Drawing.Point(342, 33)
        Me.Cmd_Report.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Report.Name = "Cmd_Report"
        Me.Cmd_Report.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Report.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Report.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Report.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Report.Size = New System.Drawing.Size(132, 39)
        Me.Cmd_Report.TabIndex = 10
        Me.Cmd_Report.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Question
        Me.Cmd_Report.Text = "Process"
        Me.Cmd_Report.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(3, 13)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(132, 57)
        Me.Cmd_MB_Exit.TabIndex = 9
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Question
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Customer_Sale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(501, 533)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Customer_Sale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Sale Report"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.fg1_CUSTOMERS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents fg1_CUSTOMERS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Report As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cbo_Customer_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Chk_Select As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Only_Summary As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Date_Filter As System.Windows.Forms.ComboBox
    Friend WithEvents Cmd_Check_Delivery_Without_Customer As ThinkSoftLib001.ThinkSoftLib001
End Class
