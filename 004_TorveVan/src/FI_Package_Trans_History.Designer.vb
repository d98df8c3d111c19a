<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FI_Package_Trans_History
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FI_Package_Trans_History))
        Me.Pnl_Customer = New System.Windows.Forms.Panel
        Me.Cmd_MB_Select_Cust = New ThinkSoftLib001.ThinkSoftLib001
        Me.Label1 = New System.Windows.Forms.Label
        Me.Cbo_Customers = New System.Windows.Forms.ComboBox
        Me.Pnl_Purchased_Package_Ag_Customer = New System.Windows.Forms.Panel
        Me.lbl_Available_Service = New System.Windows.Forms.Label
        Me.lbl_Service_Count_DONE = New System.Windows.Forms.Label
        Me.lbl_Service_Count = New System.Windows.Forms.Label
        Me.lbl_End_Date = New System.Windows.Forms.Label
        Me.lbl_Start_Date = New System.Windows.Forms.Label
        Me.lbl_Price = New System.Windows.Forms.Label
        Me.lbl_Invoice_No = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Cbo_Purchased_Package_Ag_Customer = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Cmd_MB_Reset = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001
        Me.Pnl_Customer.SuspendLayout()
        Me.Pnl_Purchased_Package_Ag_Customer.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Customer
        '
        Me.Pnl_Customer.Controls.Add(Me.Cmd_MB_Select_Cust)
        Me.Pnl_Customer.Controls.Add(Me.Label1)
        Me.Pnl_Customer.Controls.Add(Me.Cbo_Customers)
        Me.Pnl_Customer.Location = New System.Drawing.Point(4, 3)
        Me.Pnl_Customer.Name = "Pnl_Customer"
        Me.Pnl_Customer.Size = New System.Drawing.Size(708, 61)
        Me.Pnl_Customer.TabIndex = 0
        '
        'Cmd_MB_Select_Cust
        '
        Me.Cmd_MB_Select_Cust.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Select_Cust.BaseColor = System.Drawing.Color.Gold
        Me.Cmd_MB_Select_Cust.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select_Cust.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Select_Cust.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Select_Cust.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Select_Cust.GlowingingSpeed = 5000
        Me.Cmd_MB_Select_Cust.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Select_Cust.Location = New System.Drawing.Point(651, 8)
        Me.Cmd_MB_Select_Cust.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Select_Cust.Name = "Cmd_MB_Select_Cust"
        Me.Cmd_MB_Select_Cust.OnColor = System.Drawing.Color.Fuchsia
        Me.Cmd_MB_Select_Cust.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Select_Cust.PressColor = System.Drawing.Color.Magenta
        Me.Cmd_MB_Select_Cust.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Select_Cust.Size = New System.Drawing.Size(50, 38)
        Me.Cmd_MB_Select_Cust.TabIndex = 29
        Me.Cmd_MB_Select_Cust.Tag = "10021"
        Me.Cmd_MB_Select_Cust.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.TestEnd
        Me.Cmd_MB_Select_Cust.Text = "..."
        Me.Cmd_MB_Select_Cust.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Customer"
        '
        'Cbo_Customers
        '
        Me.Cbo_Customers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Customers.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Customers.FormattingEnabled = True
        Me.Cbo_Customers.Location = New System.Drawing.Point(159, 9)
        Me.Cbo_Customers.Name = "Cbo_Customers"
        Me.Cbo_Customers.Size = New System.Drawing.Size(486, 40)
        Me.Cbo_Customers.TabIndex = 0
        '
        'Pnl_Purchased_Package_Ag_Customer
        '
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.lbl_Available_Service)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.lbl_Service_Count_DONE)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.lbl_Service_Count)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.lbl_End_Date)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.lbl_Start_Date)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.lbl_Price)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.lbl_Invoice_No)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.Label8)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.Label7)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.Label6)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.Label5)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.Label4)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.Label3)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.Label2)
        Me.Pnl_Purchased_Package_Ag_Customer.Controls.Add(Me.Cbo_Purchased_Package_Ag_Customer)
        Me.Pnl_Purchased_Package_Ag_Customer.Location = New System.Drawing.Point(4, 73)
        Me.Pnl_Purchased_Package_Ag_Customer.Name = "Pnl_Purchased_Package_Ag_Customer"
        Me.Pnl_Purchased_Package_Ag_Customer.Size = New System.Drawing.Size(708, 157)
        Me.Pnl_Purchased_Package_Ag_Customer.TabIndex = 1
        '
        'lbl_Available_Service
        '
        Me.lbl_Available_Service.BackColor = System.Drawing.Color.Black
        Me.lbl_Available_Service.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Available_Service.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_Available_Service.Location = New System.Drawing.Point(180, 120)
        Me.lbl_Available_Service.Name = "lbl_Available_Service"
        Me.lbl_Available_Service.Size = New System.Drawing.Size(348, 26)
        Me.lbl_Available_Service.TabIndex = 18
        Me.lbl_Available_Service.Text = "XXXXX"
        Me.lbl_Available_Service.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Service_Count_DONE
        '
        Me.lbl_Service_Count_DONE.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Service_Count_DONE.Location = New System.Drawing.Point(659, 93)
        Me.lbl_Service_Count_DONE.Name = "lbl_Service_Count_DONE"
        Me.lbl_Service_Count_DONE.Size = New System.Drawing.Size(46, 18)
        Me.lbl_Service_Count_DONE.TabIndex = 17
        Me.lbl_Service_Count_DONE.Text = "XXXX"
        '
        'lbl_Service_Count
        '
        Me.lbl_Service_Count.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Service_Count.Location = New System.Drawing.Point(659, 66)
        Me.lbl_Service_Count.Name = "lbl_Service_Count"
        Me.lbl_Service_Count.Size = New System.Drawing.Size(46, 18)
        Me.lbl_Service_Count.TabIndex = 16
        Me.lbl_Service_Count.Text = "XXXX"
        '
        'lbl_End_Date
        '
        Me.lbl_End_Date.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_End_Date.Location = New System.Drawing.Point(278, 93)
        Me.lbl_End_Date.Name = "lbl_End_Date"
        Me.lbl_End_Date.Size = New System.Drawing.Size(98, 18)
        Me.lbl_End_Date.TabIndex = 15
        Me.lbl_End_Date.Text = "XXXX"
        '
        'lbl_Start_Date
        '
        Me.lbl_Start_Date.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Start_Date.Location = New System.Drawing.Point(275, 66)
        Me.lbl_Start_Date.Name = "lbl_Start_Date"
        Me.lbl_Start_Date.Size = New System.Drawing.Size(98, 18)
        Me.lbl_Start_Date.TabIndex = 14
        Me.lbl_Start_Date.Text = "XXXX"
        '
        'lbl_Price
        '
        Me.lbl_Price.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Price.Location = New System.Drawing.Point(100, 93)
        Me.lbl_Price.Name = "lbl_Price"
        Me.lbl_Price.Size = New System.Drawing.Size(63, 18)
        Me.lbl_Price.TabIndex = 13
        Me.lbl_Price.Text = "XXXX"
        '
        'lbl_Invoice_No
        '
        Me.lbl_Invoice_No.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Invoice_No.Location = New System.Drawing.Point(100, 66)
        Me.lbl_Invoice_No.Name = "lbl_Invoice_No"
        Me.lbl_Invoice_No.Size = New System.Drawing.Size(63, 18)
        Me.lbl_Invoice_No.TabIndex = 12
        Me.lbl_Invoice_No.Text = "XXXX"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(450, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(205, 18)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Utilize Service :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(512, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(143, 18)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Total Services :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 93)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 18)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Price :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(166, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 18)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Expiry Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(180, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 18)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Start Date :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 22)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Invoice No :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 22)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Purchase Package"
        '
        'Cbo_Purchased_Package_Ag_Customer
        '
        Me.Cbo_Purchased_Package_Ag_Customer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Purchased_Package_Ag_Customer.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Purchased_Package_Ag_Customer.FormattingEnabled = True
        Me.Cbo_Purchased_Package_Ag_Customer.Location = New System.Drawing.Point(198, 7)
        Me.Cbo_Purchased_Package_Ag_Customer.Name = "Cbo_Purchased_Package_Ag_Customer"
        Me.Cbo_Purchased_Package_Ag_Customer.Size = New System.Drawing.Size(497, 40)
        Me.Cbo_Purchased_Package_Ag_Customer.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(4, 236)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(708, 176)
        Me.Panel1.TabIndex = 2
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
        Me.fg1.Size = New System.Drawing.Size(708, 176)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_MB_Reset)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel2.Location = New System.Drawing.Point(4, 436)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(708, 60)
        Me.Panel2.TabIndex = 3
        '
        'Cmd_MB_Reset
        '
        Me.Cmd_MB_Reset.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Reset.BaseColor = System.Drawing.Color.Gold
        Me.Cmd_MB_Reset.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Reset.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Reset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Reset.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Reset.GlowingingSpeed = 5000
        Me.Cmd_MB_Reset.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Reset.Location = New System.Drawing.Point(579, 13)
        Me.Cmd_MB_Reset.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Reset.Name = "Cmd_MB_Reset"
        Me.Cmd_MB_Reset.OnColor = System.Drawing.Color.Fuchsia
        Me.Cmd_MB_Reset.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Reset.PressColor = System.Drawing.Color.Magenta
        Me.Cmd_MB_Reset.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Reset.Size = New System.Drawing.Size(116, 41)
        Me.Cmd_MB_Reset.TabIndex = 28
        Me.Cmd_MB_Reset.Tag = "10021"
        Me.Cmd_MB_Reset.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.TestEnd
        Me.Cmd_MB_Reset.Text = "Reset"
        Me.Cmd_MB_Reset.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Magenta
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(17, 13)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Fuchsia
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Magenta
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(116, 41)
        Me.Cmd_MB_Exit.TabIndex = 27
        Me.Cmd_MB_Exit.Tag = "10021"
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.TestEnd
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'FI_Package_Trans_History
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(724, 508)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl_Purchased_Package_Ag_Customer)
        Me.Controls.Add(Me.Pnl_Customer)
        Me.Name = "FI_Package_Trans_History"
        Me.Text = "Package Transaction History"
        Me.Pnl_Customer.ResumeLayout(False)
        Me.Pnl_Customer.PerformLayout()
        Me.Pnl_Purchased_Package_Ag_Customer.ResumeLayout(False)
        Me.Pnl_Purchased_Package_Ag_Customer.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Customer As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Customers As System.Windows.Forms.ComboBox
    Friend WithEvents Pnl_Purchased_Package_Ag_Customer As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Purchased_Package_Ag_Customer As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Reset As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_Service_Count_DONE As System.Windows.Forms.Label
    Friend WithEvents lbl_Service_Count As System.Windows.Forms.Label
    Friend WithEvents lbl_End_Date As System.Windows.Forms.Label
    Friend WithEvents lbl_Start_Date As System.Windows.Forms.Label
    Friend WithEvents lbl_Price As System.Windows.Forms.Label
    Friend WithEvents lbl_Invoice_No As System.Windows.Forms.Label
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MB_Select_Cust As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Available_Service As System.Windows.Forms.Label
End Class
