<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Second_Screen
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
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Pnl_Receipt = New System.Windows.Forms.Panel()
        Me.lbl_Receipt_Net = New System.Windows.Forms.Label()
        Me.lbl_Receipt_Tendered = New System.Windows.Forms.Label()
        Me.lbl_Receipt_Return = New System.Windows.Forms.Label()
        Me.Pnl_Bill = New System.Windows.Forms.Panel()
        Me.Pnl_Bill_Header = New System.Windows.Forms.Panel()
        Me.lbl_bill_no = New System.Windows.Forms.Label()
        Me.lbl_Bill_Date = New System.Windows.Forms.Label()
        Me.lbl_pax = New System.Windows.Forms.Label()
        Me.lbl_tables = New System.Windows.Forms.Label()
        Me.Pnl_Totals = New System.Windows.Forms.Panel()
        Me.lbl_Gross_Value = New System.Windows.Forms.Label()
        Me.lbl_Discount_Value = New System.Windows.Forms.Label()
        Me.lbl_Net_Value = New System.Windows.Forms.Label()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pic_Slide = New System.Windows.Forms.PictureBox()
        Me.Pnl_Receipt.SuspendLayout()
        Me.Pnl_Bill.SuspendLayout()
        Me.Pnl_Bill_Header.SuspendLayout()
        Me.Pnl_Totals.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Slide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Pnl_Receipt
        '
        Me.Pnl_Receipt.Controls.Add(Me.lbl_Receipt_Return)
        Me.Pnl_Receipt.Controls.Add(Me.lbl_Receipt_Tendered)
        Me.Pnl_Receipt.Controls.Add(Me.lbl_Receipt_Net)
        Me.Pnl_Receipt.BackColor = System.Drawing.Color.Navy
        Me.Pnl_Receipt.Location = New System.Drawing.Point(100, 100)
        Me.Pnl_Receipt.Name = "Pnl_Receipt"
        Me.Pnl_Receipt.Size = New System.Drawing.Size(600, 240)
        Me.Pnl_Receipt.TabIndex = 1
        Me.Pnl_Receipt.Visible = False
        '
        'lbl_Receipt_Net
        '
        Me.lbl_Receipt_Net.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Receipt_Net.ForeColor = System.Drawing.Color.White
        Me.lbl_Receipt_Net.Location = New System.Drawing.Point(20, 20)
        Me.lbl_Receipt_Net.Name = "lbl_Receipt_Net"
        Me.lbl_Receipt_Net.Size = New System.Drawing.Size(560, 60)
        Me.lbl_Receipt_Net.TabIndex = 2
        Me.lbl_Receipt_Net.Text = ""
        '
        'lbl_Receipt_Tendered
        '
        Me.lbl_Receipt_Tendered.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Receipt_Tendered.ForeColor = System.Drawing.Color.White
        Me.lbl_Receipt_Tendered.Location = New System.Drawing.Point(20, 90)
        Me.lbl_Receipt_Tendered.Name = "lbl_Receipt_Tendered"
        Me.lbl_Receipt_Tendered.Size = New System.Drawing.Size(560, 60)
        Me.lbl_Receipt_Tendered.TabIndex = 3
        Me.lbl_Receipt_Tendered.Text = ""
        '
        'lbl_Receipt_Return
        '
        Me.lbl_Receipt_Return.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Receipt_Return.ForeColor = System.Drawing.Color.Gold
        Me.lbl_Receipt_Return.Location = New System.Drawing.Point(20, 160)
        Me.lbl_Receipt_Return.Name = "lbl_Receipt_Return"
        Me.lbl_Receipt_Return.Size = New System.Drawing.Size(560, 60)
        Me.lbl_Receipt_Return.TabIndex = 4
        Me.lbl_Receipt_Return.Text = ""
        '
        'Pnl_Bill
        '
        Me.Pnl_Bill.Controls.Add(Me.fg1)
        Me.Pnl_Bill.Controls.Add(Me.Pnl_Totals)
        Me.Pnl_Bill.Controls.Add(Me.Pnl_Bill_Header)
        Me.Pnl_Bill.Dock = System.Windows.Forms.DockStyle.Right
        Me.Pnl_Bill.Location = New System.Drawing.Point(400, 0)
        Me.Pnl_Bill.Name = "Pnl_Bill"
        Me.Pnl_Bill.Size = New System.Drawing.Size(400, 600)
        Me.Pnl_Bill.TabIndex = 5
        '
        'Pnl_Bill_Header
        '
        Me.Pnl_Bill_Header.Controls.Add(Me.lbl_tables)
        Me.Pnl_Bill_Header.Controls.Add(Me.lbl_pax)
        Me.Pnl_Bill_Header.Controls.Add(Me.lbl_Bill_Date)
        Me.Pnl_Bill_Header.Controls.Add(Me.lbl_bill_no)
        Me.Pnl_Bill_Header.BackColor = System.Drawing.Color.AliceBlue
        Me.Pnl_Bill_Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pnl_Bill_Header.Location = New System.Drawing.Point(0, 0)
        Me.Pnl_Bill_Header.Name = "Pnl_Bill_Header"
        Me.Pnl_Bill_Header.Size = New System.Drawing.Size(400, 90)
        Me.Pnl_Bill_Header.TabIndex = 6
        '
        'lbl_bill_no
        '
        Me.lbl_bill_no.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_bill_no.ForeColor = System.Drawing.Color.Black
        Me.lbl_bill_no.Location = New System.Drawing.Point(5, 5)
        Me.lbl_bill_no.Name = "lbl_bill_no"
        Me.lbl_bill_no.Size = New System.Drawing.Size(190, 35)
        Me.lbl_bill_no.TabIndex = 7
        Me.lbl_bill_no.Text = ""
        '
        'lbl_Bill_Date
        '
        Me.lbl_Bill_Date.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bill_Date.ForeColor = System.Drawing.Color.Black
        Me.lbl_Bill_Date.Location = New System.Drawing.Point(200, 5)
        Me.lbl_Bill_Date.Name = "lbl_Bill_Date"
        Me.lbl_Bill_Date.Size = New System.Drawing.Size(195, 35)
        Me.lbl_Bill_Date.TabIndex = 8
        Me.lbl_Bill_Date.Text = ""
        '
        'lbl_pax
        '
        Me.lbl_pax.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pax.ForeColor = System.Drawing.Color.Black
        Me.lbl_pax.Location = New System.Drawing.Point(5, 45)
        Me.lbl_pax.Name = "lbl_pax"
        Me.lbl_pax.Size = New System.Drawing.Size(190, 35)
        Me.lbl_pax.TabIndex = 9
        Me.lbl_pax.Text = ""
        '
        'lbl_tables
        '
        Me.lbl_tables.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tables.ForeColor = System.Drawing.Color.Black
        Me.lbl_tables.Location = New System.Drawing.Point(200, 45)
        Me.lbl_tables.Name = "lbl_tables"
        Me.lbl_tables.Size = New System.Drawing.Size(195, 35)
        Me.lbl_tables.TabIndex = 10
        Me.lbl_tables.Text = ""
        '
        'Pnl_Totals
        '
        Me.Pnl_Totals.Controls.Add(Me.lbl_Net_Value)
        Me.Pnl_Totals.Controls.Add(Me.lbl_Discount_Value)
        Me.Pnl_Totals.Controls.Add(Me.lbl_Gross_Value)
        Me.Pnl_Totals.BackColor = System.Drawing.Color.AliceBlue
        Me.Pnl_Totals.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Pnl_Totals.Location = New System.Drawing.Point(0, 490)
        Me.Pnl_Totals.Name = "Pnl_Totals"
        Me.Pnl_Totals.Size = New System.Drawing.Size(400, 110)
        Me.Pnl_Totals.TabIndex = 11
        '
        'lbl_Gross_Value
        '
        Me.lbl_Gross_Value.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Gross_Value.ForeColor = System.Drawing.Color.Black
        Me.lbl_Gross_Value.Location = New System.Drawing.Point(5, 5)
        Me.lbl_Gross_Value.Name = "lbl_Gross_Value"
        Me.lbl_Gross_Value.Size = New System.Drawing.Size(390, 30)
        Me.lbl_Gross_Value.TabIndex = 12
        Me.lbl_Gross_Value.Text = ""
        Me.lbl_Gross_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Discount_Value
        '
        Me.lbl_Discount_Value.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Discount_Value.ForeColor = System.Drawing.Color.Black
        Me.lbl_Discount_Value.Location = New System.Drawing.Point(5, 38)
        Me.lbl_Discount_Value.Name = "lbl_Discount_Value"
        Me.lbl_Discount_Value.Size = New System.Drawing.Size(390, 30)
        Me.lbl_Discount_Value.TabIndex = 13
        Me.lbl_Discount_Value.Text = ""
        Me.lbl_Discount_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Net_Value
        '
        Me.lbl_Net_Value.Font = New System.Drawing.Font("Arial", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Net_Value.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Net_Value.Location = New System.Drawing.Point(5, 71)
        Me.lbl_Net_Value.Name = "lbl_Net_Value"
        Me.lbl_Net_Value.Size = New System.Drawing.Size(390, 35)
        Me.lbl_Net_Value.TabIndex = 14
        Me.lbl_Net_Value.Text = ""
        Me.lbl_Net_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Rows.Count = 1
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.AllowEditing = False
        Me.fg1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fg1.Location = New System.Drawing.Point(0, 90)
        Me.fg1.Name = "fg1"
        Me.fg1.Size = New System.Drawing.Size(400, 400)
        Me.fg1.TabIndex = 15
        '
        'Pic_Slide
        '
        Me.Pic_Slide.BackColor = System.Drawing.Color.Black
        Me.Pic_Slide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pic_Slide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic_Slide.Location = New System.Drawing.Point(0, 0)
        Me.Pic_Slide.Name = "Pic_Slide"
        Me.Pic_Slide.Size = New System.Drawing.Size(400, 600)
        Me.Pic_Slide.TabIndex = 16
        '
        'Frm_Second_Screen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Frm_Second_Screen"
        Me.Controls.Add(Me.Pic_Slide)
        Me.Controls.Add(Me.Pnl_Bill)
        Me.Controls.Add(Me.Pnl_Receipt)
        Me.Name = "Frm_Second_Screen"
        Me.Pnl_Receipt.ResumeLayout(False)
        Me.Pnl_Bill.ResumeLayout(False)
        Me.Pnl_Bill_Header.ResumeLayout(False)
        Me.Pnl_Totals.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Slide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Pnl_Receipt As System.Windows.Forms.Panel
    Friend WithEvents lbl_Receipt_Net As System.Windows.Forms.Label
    Friend WithEvents lbl_Receipt_Tendered As System.Windows.Forms.Label
    Friend WithEvents lbl_Receipt_Return As System.Windows.Forms.Label
    Friend WithEvents Pnl_Bill As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Bill_Header As System.Windows.Forms.Panel
    Friend WithEvents lbl_bill_no As System.Windows.Forms.Label
    Friend WithEvents lbl_Bill_Date As System.Windows.Forms.Label
    Friend WithEvents lbl_pax As System.Windows.Forms.Label
    Friend WithEvents lbl_tables As System.Windows.Forms.Label
    Friend WithEvents Pnl_Totals As System.Windows.Forms.Panel
    Friend WithEvents lbl_Gross_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Discount_Value As System.Windows.Forms.Label
    Friend WithEvents lbl_Net_Value As System.Windows.Forms.Label
    Friend WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Pic_Slide As System.Windows.Forms.PictureBox
End Class
