<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Invoice_Item_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Invoice_Item_Detail))
        Me.Pnl_Bill_Details = New System.Windows.Forms.Panel()
        Me.Txt_Disc_Remark_H = New System.Windows.Forms.TextBox()
        Me.lbl_TAX_Value = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_Bill_Note = New System.Windows.Forms.Label()
        Me.ThinkSoftLib0011 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_CustomerID = New System.Windows.Forms.Label()
        Me.lbl_Net_Value = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbl_Discount_Value = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbl_Gross_Value = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl_tables = New System.Windows.Forms.Label()
        Me.lbl_tables_caption = New System.Windows.Forms.Label()
        Me.lbl_user_name = New System.Windows.Forms.Label()
        Me.lbl_Station_ID = New System.Windows.Forms.Label()
        Me.lbl_pax = New System.Windows.Forms.Label()
        Me.lbl_Bill_Date = New System.Windows.Forms.Label()
        Me.lbl_bill_no = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl_pax_caption = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Bill_Details.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pnl_Bill_Details
        '
        Me.Pnl_Bill_Details.Controls.Add(Me.Txt_Disc_Remark_H)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_TAX_Value)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label6)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_Exit)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Bill_Note)
        Me.Pnl_Bill_Details.Controls.Add(Me.ThinkSoftLib0011)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_CustomerID)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Net_Value)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label11)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Discount_Value)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label9)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Gross_Value)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label7)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_tables)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_tables_caption)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_user_name)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Station_ID)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_pax)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_Bill_Date)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_bill_no)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label5)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label4)
        Me.Pnl_Bill_Details.Controls.Add(Me.lbl_pax_caption)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label2)
        Me.Pnl_Bill_Details.Controls.Add(Me.Label1)
        Me.Pnl_Bill_Details.Controls.Add(Me.fg1)
        Me.Pnl_Bill_Details.Location = New System.Drawing.Point(3, 7)
        Me.Pnl_Bill_Details.Name = "Pnl_Bill_Details"
        Me.Pnl_Bill_Details.Size = New System.Drawing.Size(545, 443)
        Me.Pnl_Bill_Details.TabIndex = 3
        '
        'Txt_Disc_Remark_H
        '
        Me.Txt_Disc_Remark_H.Location = New System.Drawing.Point(226, 93)
        Me.Txt_Disc_Remark_H.Name = "Txt_Disc_Remark_H"
        Me.Txt_Disc_Remark_H.Size = New System.Drawing.Size(74, 20)
        Me.Txt_Disc_Remark_H.TabIndex = 78
        Me.Txt_Disc_Remark_H.Visible = False
        '
        'lbl_TAX_Value
        '
        Me.lbl_TAX_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TAX_Value.Location = New System.Drawing.Point(117, 401)
        Me.lbl_TAX_Value.Name = "lbl_TAX_Value"
        Me.lbl_TAX_Value.Size = New System.Drawing.Size(118, 18)
        Me.lbl_TAX_Value.TabIndex = 77
        Me.lbl_TAX_Value.Text = "XXXXXXXXX"
        Me.lbl_TAX_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 401)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 18)
        Me.Label6.TabIndex = 76
        Me.Label6.Text = "TAX Amount"
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Yellow
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(271, 382)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 2
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(104, 51)
        Me.Cmd_MB_Exit.TabIndex = 75
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.False
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'lbl_Bill_Note
        '
        Me.lbl_Bill_Note.AutoSize = True
        Me.lbl_Bill_Note.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bill_Note.Location = New System.Drawing.Point(92, 198)
        Me.lbl_Bill_Note.Name = "lbl_Bill_Note"
        Me.lbl_Bill_Note.Size = New System.Drawing.Size(51, 14)
        Me.lbl_Bill_Note.TabIndex = 35
        Me.lbl_Bill_Note.Text = "bill note"
        Me.lbl_Bill_Note.Visible = False
        '
        'ThinkSoftLib0011
        '
        Me.ThinkSoftLib0011.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0011.BaseColor = System.Drawing.Color.Silver
        Me.ThinkSoftLib0011.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0011.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0011.GlowingingSpeed = 5000
        Me.ThinkSoftLib0011.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0011.Location = New System.Drawing.Point(77, 197)
        Me.ThinkSoftLib0011.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0011.Name = "ThinkSoftLib0011"
        Me.ThinkSoftLib0011.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0011.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0011.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.Radius = 20
        Me.ThinkSoftLib0011.Size = New System.Drawing.Size(94, 47)
        Me.ThinkSoftLib0011.TabIndex = 34
        Me.ThinkSoftLib0011.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.False
        Me.ThinkSoftLib0011.Text = "123456789012345"
        Me.ThinkSoftLib0011.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ThinkSoftLib0011.UseVisualStyleBackColor = True
        Me.ThinkSoftLib0011.Visible = False
        '
        'lbl_CustomerID
        '
        Me.lbl_CustomerID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CustomerID.Location = New System.Drawing.Point(88, 248)
        Me.lbl_CustomerID.Name = "lbl_CustomerID"
        Me.lbl_CustomerID.Size = New System.Drawing.Size(59, 14)
        Me.lbl_CustomerID.TabIndex = 33
        Me.lbl_CustomerID.Text = "0"
        Me.lbl_CustomerID.Visible = False
        '
        'lbl_Net_Value
        '
        Me.lbl_Net_Value.BackColor = System.Drawing.Color.YellowGreen
        Me.lbl_Net_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Net_Value.Location = New System.Drawing.Point(117, 423)
        Me.lbl_Net_Value.Name = "lbl_Net_Value"
        Me.lbl_Net_Value.Size = New System.Drawing.Size(118, 18)
        Me.lbl_Net_Value.TabIndex = 30
        Me.lbl_Net_Value.Text = "XXXXXXXXX"
        Me.lbl_Net_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 422)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 18)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Net Value"
        '
        'lbl_Discount_Value
        '
        Me.lbl_Discount_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Discount_Value.Location = New System.Drawing.Point(117, 383)
        Me.lbl_Discount_Value.Name = "lbl_Discount_Value"
        Me.lbl_Discount_Value.Size = New System.Drawing.Size(118, 18)
        Me.lbl_Discount_Value.TabIndex = 28
        Me.lbl_Discount_Value.Text = "XXXXXXXXX"
        Me.lbl_Discount_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 383)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 18)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Discount"
        '
        'lbl_Gross_Value
        '
        Me.lbl_Gross_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Gross_Value.Location = New System.Drawing.Point(117, 363)
        Me.lbl_Gross_Value.Name = "lbl_Gross_Value"
        Me.lbl_Gross_Value.Size = New System.Drawing.Size(118, 18)
        Me.lbl_Gross_Value.TabIndex = 25
        Me.lbl_Gross_Value.Text = "XXXXXXXXX"
        Me.lbl_Gross_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 364)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 18)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Gross Value"
        '
        'lbl_tables
        '
        Me.lbl_tables.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tables.Location = New System.Drawing.Point(265, 33)
        Me.lbl_tables.Name = "lbl_tables"
        Me.lbl_tables.Size = New System.Drawing.Size(120, 14)
        Me.lbl_tables.TabIndex = 23
        Me.lbl_tables.Text = "XXX"
        '
        'lbl_tables_caption
        '
        Me.lbl_tables_caption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tables_caption.Location = New System.Drawing.Point(200, 33)
        Me.lbl_tables_caption.Name = "lbl_tables_caption"
        Me.lbl_tables_caption.Size = New System.Drawing.Size(59, 14)
        Me.lbl_tables_caption.TabIndex = 22
        Me.lbl_tables_caption.Text = "Table"
        '
        'lbl_user_name
        '
        Me.lbl_user_name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_user_name.Location = New System.Drawing.Point(265, 18)
        Me.lbl_user_name.Name = "lbl_user_name"
        Me.lbl_user_name.Size = New System.Drawing.Size(120, 14)
        Me.lbl_user_name.TabIndex = 18
        Me.lbl_user_name.Text = "XXX"
        '
        'lbl_Station_ID
        '
        Me.lbl_Station_ID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Station_ID.Location = New System.Drawing.Point(265, 3)
        Me.lbl_Station_ID.Name = "lbl_Station_ID"
        Me.lbl_Station_ID.Size = New System.Drawing.Size(120, 14)
        Me.lbl_Station_ID.TabIndex = 17
        Me.lbl_Station_ID.Text = "x"
        '
        'lbl_pax
        '
        Me.lbl_pax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pax.Location = New System.Drawing.Point(43, 33)
        Me.lbl_pax.Name = "lbl_pax"
        Me.lbl_pax.Size = New System.Drawing.Size(104, 14)
        Me.lbl_pax.TabIndex = 16
        Me.lbl_pax.Text = "xxx"
        '
        'lbl_Bill_Date
        '
        Me.lbl_Bill_Date.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bill_Date.Location = New System.Drawing.Point(43, 19)
        Me.lbl_Bill_Date.Name = "lbl_Bill_Date"
        Me.lbl_Bill_Date.Size = New System.Drawing.Size(104, 14)
        Me.lbl_Bill_Date.TabIndex = 15
        Me.lbl_Bill_Date.Text = "Bill Date"
        '
        'lbl_bill_no
        '
        Me.lbl_bill_no.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_bill_no.Location = New System.Drawing.Point(43, 3)
        Me.lbl_bill_no.Name = "lbl_bill_no"
        Me.lbl_bill_no.Size = New System.Drawing.Size(100, 14)
        Me.lbl_bill_no.TabIndex = 14
        Me.lbl_bill_no.Text = "New"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(200, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 14)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Server"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(200, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 14)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Station ID"
        '
        'lbl_pax_caption
        '
        Me.lbl_pax_caption.AutoSize = True
        Me.lbl_pax_caption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pax_caption.Location = New System.Drawing.Point(3, 33)
        Me.lbl_pax_caption.Name = "lbl_pax_caption"
        Me.lbl_pax_caption.Size = New System.Drawing.Size(26, 14)
        Me.lbl_pax_caption.TabIndex = 11
        Me.lbl_pax_caption.Text = "Pax"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 14)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 14)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Bill No"
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(3, 49)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(539, 312)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 8
        '
        'Frm_Invoice_Item_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(552, 452)
        Me.Controls.Add(Me.Pnl_Bill_Details)
        Me.Name = "Frm_Invoice_Item_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item Detail"
        Me.Pnl_Bill_Details.ResumeLayout(False)
        Me.Pnl_Bill_Details.PerformLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Bill_Details As System.Windows.Forms.Panel
    Friend WithEvents lbl_Bill_Note As System.Windows.Forms.Label
    Friend WithEvents ThinkSoftLib0011 As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_CustomerID As System.Windows.Forms.Label
    Friend WithEvents lbl_Net_Value As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lbl_Discount_Value As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbl_Gross_Value As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_tables As System.Windows.Forms.Label
    Friend WithEvents lbl_tables_caption As System.Windows.Forms.Label
    Friend WithEvents lbl_user_name As System.Windows.Forms.Label
    Friend WithEvents lbl_Station_ID As System.Windows.Forms.Label
    Friend WithEvents lbl_pax As System.Windows.Forms.Label
    Friend WithEvents lbl_Bill_Date As System.Windows.Forms.Label
    Friend WithEvents lbl_bill_no As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl_pax_caption As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_TAX_Value As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Txt_Disc_Remark_H As System.Windows.Forms.TextBox
End Class
