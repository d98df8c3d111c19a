<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_KOT_Printing_Design_TEMPLATE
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
        Me.Grp_Header = New System.Windows.Forms.GroupBox()
        Me.TXT_BILL_REMARK = New System.Windows.Forms.TextBox()
        Me.Txt_KOT_No_Value = New System.Windows.Forms.TextBox()
        Me.TXT_KOT_NO = New System.Windows.Forms.TextBox()
        Me.TXT_LINE1 = New System.Windows.Forms.TextBox()
        Me.TXT_MODE_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_MODE = New System.Windows.Forms.TextBox()
        Me.TXT_BILL_DATE_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_BILL_DATE = New System.Windows.Forms.TextBox()
        Me.TXT_CO_LINE1 = New System.Windows.Forms.TextBox()
        Me.TXT_INVOICE_TITLE = New System.Windows.Forms.TextBox()
        Me.Txt_Bill_No_Value = New System.Windows.Forms.TextBox()
        Me.TXT_BILL_NO = New System.Windows.Forms.TextBox()
        Me.Cmd_Save_Design = New System.Windows.Forms.Button()
        Me.Cmd_Print_Preview = New System.Windows.Forms.Button()
        Me.Cmd_Print_Invoice = New System.Windows.Forms.Button()
        Me.Grp_Detail = New System.Windows.Forms.GroupBox()
        Me.TXT_LINE_DETAIL = New System.Windows.Forms.TextBox()
        Me.TXT_QTY_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_ITEM_TEXT = New System.Windows.Forms.TextBox()
        Me.Grp_Footer = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DB_Item_Desc_Char_Length_KOT = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DB_HEIGHT = New System.Windows.Forms.NumericUpDown()
        Me.DB_WIDTH = New System.Windows.Forms.NumericUpDown()
        Me.DB_Y = New System.Windows.Forms.NumericUpDown()
        Me.db_X = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Save_Logo = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Grp_Header.SuspendLayout()
        Me.Grp_Detail.SuspendLayout()
        CType(Me.DB_Item_Desc_Char_Length_KOT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DB_HEIGHT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_WIDTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_X, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grp_Header
        '
        Me.Grp_Header.Controls.Add(Me.TXT_BILL_REMARK)
        Me.Grp_Header.Controls.Add(Me.Txt_KOT_No_Value)
        Me.Grp_Header.Controls.Add(Me.TXT_KOT_NO)
        Me.Grp_Header.Controls.Add(Me.TXT_LINE1)
        Me.Grp_Header.Controls.Add(Me.TXT_MODE_VALUE)
        Me.Grp_Header.Controls.Add(Me.TXT_MODE)
        Me.Grp_Header.Controls.Add(Me.TXT_BILL_DATE_VALUE)
        Me.Grp_Header.Controls.Add(Me.TXT_BILL_DATE)
        Me.Grp_Header.Controls.Add(Me.TXT_CO_LINE1)
        Me.Grp_Header.Controls.Add(Me.TXT_INVOICE_TITLE)
        Me.Grp_Header.Controls.Add(Me.Txt_Bill_No_Value)
        Me.Grp_Header.Controls.Add(Me.TXT_BILL_NO)
        Me.Grp_Header.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_Header.Location = New System.Drawing.Point(1, -3)
        Me.Grp_Header.Name = "Grp_Header"
        Me.Grp_Header.Size = New System.Drawing.Size(421, 186)
        Me.Grp_Header.TabIndex = 6
        Me.Grp_Header.TabStop = False
        Me.Grp_Header.Text = "Header"
        '
        'TXT_BILL_REMARK
        '
        Me.TXT_BILL_REMARK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_BILL_REMARK.ForeColor = System.Drawing.Color.Black
        Me.TXT_BILL_REMARK.Location = New System.Drawing.Point(7, 54)
        Me.TXT_BILL_REMARK.Name = "TXT_BILL_REMARK"
        Me.TXT_BILL_REMARK.ReadOnly = True
        Me.TXT_BILL_REMARK.Size = New System.Drawing.Size(150, 21)
        Me.TXT_BILL_REMARK.TabIndex = 25
        Me.TXT_BILL_REMARK.Tag = ""
        Me.TXT_BILL_REMARK.Text = "BILL REMARK"
        '
        'Txt_KOT_No_Value
        '
        Me.Txt_KOT_No_Value.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_KOT_No_Value.ForeColor = System.Drawing.Color.Black
        Me.Txt_KOT_No_Value.Location = New System.Drawing.Point(169, 100)
        Me.Txt_KOT_No_Value.Name = "Txt_KOT_No_Value"
        Me.Txt_KOT_No_Value.ReadOnly = True
        Me.Txt_KOT_No_Value.Size = New System.Drawing.Size(150, 21)
        Me.Txt_KOT_No_Value.TabIndex = 24
        Me.Txt_KOT_No_Value.Tag = ""
        Me.Txt_KOT_No_Value.Text = "XXXXXX"
        '
        'TXT_KOT_NO
        '
        Me.TXT_KOT_NO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_KOT_NO.ForeColor = System.Drawing.Color.Black
        Me.TXT_KOT_NO.Location = New System.Drawing.Point(7, 100)
        Me.TXT_KOT_NO.Name = "TXT_KOT_NO"
        Me.TXT_KOT_NO.Size = New System.Drawing.Size(150, 21)
        Me.TXT_KOT_NO.TabIndex = 23
        Me.TXT_KOT_NO.Tag = ""
        Me.TXT_KOT_NO.Text = "KOT NO"
        '
        'TXT_LINE1
        '
        Me.TXT_LINE1.Font = New System.Drawing.Font("Arial", 3.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_LINE1.ForeColor = System.Drawing.Color.Black
        Me.TXT_LINE1.Location = New System.Drawing.Point(7, 168)
        Me.TXT_LINE1.Name = "TXT_LINE1"
        Me.TXT_LINE1.Size = New System.Drawing.Size(356, 12)
        Me.TXT_LINE1.TabIndex = 22
        Me.TXT_LINE1.Tag = ""
        Me.TXT_LINE1.Text = "LINE"
        '
        'TXT_MODE_VALUE
        '
        Me.TXT_MODE_VALUE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_MODE_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_MODE_VALUE.Location = New System.Drawing.Point(169, 144)
        Me.TXT_MODE_VALUE.Name = "TXT_MODE_VALUE"
        Me.TXT_MODE_VALUE.ReadOnly = True
        Me.TXT_MODE_VALUE.Size = New System.Drawing.Size(150, 21)
        Me.TXT_MODE_VALUE.TabIndex = 17
        Me.TXT_MODE_VALUE.Tag = ""
        Me.TXT_MODE_VALUE.Text = "XX2"
        '
        'TXT_MODE
        '
        Me.TXT_MODE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_MODE.ForeColor = System.Drawing.Color.Black
        Me.TXT_MODE.Location = New System.Drawing.Point(7, 144)
        Me.TXT_MODE.Name = "TXT_MODE"
        Me.TXT_MODE.Size = New System.Drawing.Size(150, 21)
        Me.TXT_MODE.TabIndex = 16
        Me.TXT_MODE.Tag = ""
        Me.TXT_MODE.Text = "MODE"
        '
        'TXT_BILL_DATE_VALUE
        '
        Me.TXT_BILL_DATE_VALUE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_BILL_DATE_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_BILL_DATE_VALUE.Location = New System.Drawing.Point(169, 122)
        Me.TXT_BILL_DATE_VALUE.Name = "TXT_BILL_DATE_VALUE"
        Me.TXT_BILL_DATE_VALUE.ReadOnly = True
        Me.TXT_BILL_DATE_VALUE.Size = New System.Drawing.Size(150, 21)
        Me.TXT_BILL_DATE_VALUE.TabIndex = 14
        Me.TXT_BILL_DATE_VALUE.Tag = ""
        Me.TXT_BILL_DATE_VALUE.Text = "01-Jan-0000"
        '
        'TXT_BILL_DATE
        '
        Me.TXT_BILL_DATE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_BILL_DATE.ForeColor = System.Drawing.Color.Black
        Me.TXT_BILL_DATE.Location = New System.Drawing.Point(7, 122)
        Me.TXT_BILL_DATE.Name = "TXT_BILL_DATE"
        Me.TXT_BILL_DATE.Size = New System.Drawing.Size(150, 21)
        Me.TXT_BILL_DATE.TabIndex = 13
        Me.TXT_BILL_DATE.Tag = ""
        Me.TXT_BILL_DATE.Text = "BILL DATE"
        '
        'TXT_CO_LINE1
        '
        Me.TXT_CO_LINE1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_CO_LINE1.ForeColor = System.Drawing.Color.Black
        Me.TXT_CO_LINE1.Location = New System.Drawing.Point(124, 9)
        Me.TXT_CO_LINE1.Name = "TXT_CO_LINE1"
        Me.TXT_CO_LINE1.Size = New System.Drawing.Size(150, 25)
        Me.TXT_CO_LINE1.TabIndex = 10
        Me.TXT_CO_LINE1.Tag = ""
        Me.TXT_CO_LINE1.Text = "Company Name"
        '
        'TXT_INVOICE_TITLE
        '
        Me.TXT_INVOICE_TITLE.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_INVOICE_TITLE.ForeColor = System.Drawing.Color.Black
        Me.TXT_INVOICE_TITLE.Location = New System.Drawing.Point(154, 42)
        Me.TXT_INVOICE_TITLE.Name = "TXT_INVOICE_TITLE"
        Me.TXT_INVOICE_TITLE.Size = New System.Drawing.Size(97, 25)
        Me.TXT_INVOICE_TITLE.TabIndex = 9
        Me.TXT_INVOICE_TITLE.Tag = ""
        Me.TXT_INVOICE_TITLE.Text = "KOT"
        '
        'Txt_Bill_No_Value
        '
        Me.Txt_Bill_No_Value.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Bill_No_Value.ForeColor = System.Drawing.Color.Black
        Me.Txt_Bill_No_Value.Location = New System.Drawing.Point(169, 78)
        Me.Txt_Bill_No_Value.Name = "Txt_Bill_No_Value"
        Me.Txt_Bill_No_Value.ReadOnly = True
        Me.Txt_Bill_No_Value.Size = New System.Drawing.Size(150, 21)
        Me.Txt_Bill_No_Value.TabIndex = 8
        Me.Txt_Bill_No_Value.Tag = ""
        Me.Txt_Bill_No_Value.Text = "XXXXXX"
        '
        'TXT_BILL_NO
        '
        Me.TXT_BILL_NO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_BILL_NO.ForeColor = System.Drawing.Color.Black
        Me.TXT_BILL_NO.Location = New System.Drawing.Point(7, 78)
        Me.TXT_BILL_NO.Name = "TXT_BILL_NO"
        Me.TXT_BILL_NO.Size = New System.Drawing.Size(150, 21)
        Me.TXT_BILL_NO.TabIndex = 7
        Me.TXT_BILL_NO.Tag = ""
        Me.TXT_BILL_NO.Text = "BILL NO"
        '
        'Cmd_Save_Design
        '
        Me.Cmd_Save_Design.Location = New System.Drawing.Point(433, 96)
        Me.Cmd_Save_Design.Name = "Cmd_Save_Design"
        Me.Cmd_Save_Design.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Save_Design.TabIndex = 7
        Me.Cmd_Save_Design.Text = "Save Design"
        Me.Cmd_Save_Design.UseVisualStyleBackColor = True
        '
        'Cmd_Print_Preview
        '
        Me.Cmd_Print_Preview.Location = New System.Drawing.Point(433, 53)
        Me.Cmd_Print_Preview.Name = "Cmd_Print_Preview"
        Me.Cmd_Print_Preview.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Print_Preview.TabIndex = 8
        Me.Cmd_Print_Preview.Text = "PreView Design"
        Me.Cmd_Print_Preview.UseVisualStyleBackColor = True
        '
        'Cmd_Print_Invoice
        '
        Me.Cmd_Print_Invoice.Location = New System.Drawing.Point(433, 10)
        Me.Cmd_Print_Invoice.Name = "Cmd_Print_Invoice"
        Me.Cmd_Print_Invoice.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Print_Invoice.TabIndex = 9
        Me.Cmd_Print_Invoice.Text = "PreView KOT"
        Me.Cmd_Print_Invoice.UseVisualStyleBackColor = True
        '
        'Grp_Detail
        '
        Me.Grp_Detail.Controls.Add(Me.TXT_LINE_DETAIL)
        Me.Grp_Detail.Controls.Add(Me.TXT_QTY_TEXT)
        Me.Grp_Detail.Controls.Add(Me.TXT_ITEM_TEXT)
        Me.Grp_Detail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_Detail.Location = New System.Drawing.Point(2, 179)
        Me.Grp_Detail.Name = "Grp_Detail"
        Me.Grp_Detail.Size = New System.Drawing.Size(419, 50)
        Me.Grp_Detail.TabIndex = 10
        Me.Grp_Detail.TabStop = False
        Me.Grp_Detail.Text = "Detail"
        '
        'TXT_LINE_DETAIL
        '
        Me.TXT_LINE_DETAIL.Font = New System.Drawing.Font("Arial", 3.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_LINE_DETAIL.ForeColor = System.Drawing.Color.Black
        Me.TXT_LINE_DETAIL.Location = New System.Drawing.Point(4, 35)
        Me.TXT_LINE_DETAIL.Name = "TXT_LINE_DETAIL"
        Me.TXT_LINE_DETAIL.Size = New System.Drawing.Size(356, 12)
        Me.TXT_LINE_DETAIL.TabIndex = 24
        Me.TXT_LINE_DETAIL.Tag = ""
        Me.TXT_LINE_DETAIL.Text = "LINE"
        '
        'TXT_QTY_TEXT
        '
        Me.TXT_QTY_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_QTY_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_QTY_TEXT.Location = New System.Drawing.Point(319, 9)
        Me.TXT_QTY_TEXT.Name = "TXT_QTY_TEXT"
        Me.TXT_QTY_TEXT.Size = New System.Drawing.Size(43, 21)
        Me.TXT_QTY_TEXT.TabIndex = 23
        Me.TXT_QTY_TEXT.Tag = ""
        Me.TXT_QTY_TEXT.Text = "QTY"
        Me.TXT_QTY_TEXT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_ITEM_TEXT
        '
        Me.TXT_ITEM_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_ITEM_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_ITEM_TEXT.Location = New System.Drawing.Point(6, 12)
        Me.TXT_ITEM_TEXT.Name = "TXT_ITEM_TEXT"
        Me.TXT_ITEM_TEXT.Size = New System.Drawing.Size(244, 21)
        Me.TXT_ITEM_TEXT.TabIndex = 22
        Me.TXT_ITEM_TEXT.Tag = ""
        Me.TXT_ITEM_TEXT.Text = "ITEM TEXT"
        '
        'Grp_Footer
        '
        Me.Grp_Footer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_Footer.Location = New System.Drawing.Point(3, 233)
        Me.Grp_Footer.Name = "Grp_Footer"
        Me.Grp_Footer.Size = New System.Drawing.Size(418, 67)
        Me.Grp_Footer.TabIndex = 11
        Me.Grp_Footer.TabStop = False
        Me.Grp_Footer.Text = "Footer"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(96, 294)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(572, 50)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "To Move Group Scroll Mouse   Ctrl+F for Font Selection"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DB_Item_Desc_Char_Length_KOT
        '
        Me.DB_Item_Desc_Char_Length_KOT.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Item_Desc_Char_Length_KOT.Location = New System.Drawing.Point(431, 178)
        Me.DB_Item_Desc_Char_Length_KOT.Name = "DB_Item_Desc_Char_Length_KOT"
        Me.DB_Item_Desc_Char_Length_KOT.Size = New System.Drawing.Size(103, 26)
        Me.DB_Item_Desc_Char_Length_KOT.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(428, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 14)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Item Name Character Length"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DB_HEIGHT)
        Me.GroupBox1.Controls.Add(Me.DB_WIDTH)
        Me.GroupBox1.Controls.Add(Me.DB_Y)
        Me.GroupBox1.Controls.Add(Me.db_X)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Cmd_MB_Save_Logo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(599, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(163, 223)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Logo File Position In Printing"
        '
        'DB_HEIGHT
        '
        Me.DB_HEIGHT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_HEIGHT.Location = New System.Drawing.Point(72, 101)
        Me.DB_HEIGHT.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_HEIGHT.Name = "DB_HEIGHT"
        Me.DB_HEIGHT.Size = New System.Drawing.Size(66, 22)
        Me.DB_HEIGHT.TabIndex = 53
        Me.DB_HEIGHT.Tag = "Item Rate"
        '
        'DB_WIDTH
        '
        Me.DB_WIDTH.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_WIDTH.Location = New System.Drawing.Point(72, 75)
        Me.DB_WIDTH.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_WIDTH.Name = "DB_WIDTH"
        Me.DB_WIDTH.Size = New System.Drawing.Size(66, 22)
        Me.DB_WIDTH.TabIndex = 52
        Me.DB_WIDTH.Tag = "Item Rate"
        '
        'DB_Y
        '
        Me.DB_Y.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Y.Location = New System.Drawing.Point(72, 48)
        Me.DB_Y.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_Y.Name = "DB_Y"
        Me.DB_Y.Size = New System.Drawing.Size(66, 22)
        Me.DB_Y.TabIndex = 51
        Me.DB_Y.Tag = "Item Rate"
        '
        'db_X
        '
        Me.db_X.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.db_X.Location = New System.Drawing.Point(72, 22)
        Me.db_X.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.db_X.Name = "db_X"
        Me.db_X.Size = New System.Drawing.Size(66, 22)
        Me.db_X.TabIndex = 50
        Me.db_X.Tag = "Item Rate"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 44)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Put logo.jpg file at Application Folder"
        '
        'Cmd_MB_Save_Logo
        '
        Me.Cmd_MB_Save_Logo.Location = New System.Drawing.Point(42, 128)
        Me.Cmd_MB_Save_Logo.Name = "Cmd_MB_Save_Logo"
        Me.Cmd_MB_Save_Logo.Size = New System.Drawing.Size(77, 37)
        Me.Cmd_MB_Save_Logo.TabIndex = 8
        Me.Cmd_MB_Save_Logo.Text = "Save "
        Me.Cmd_MB_Save_Logo.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 18)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Height"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 18)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Width"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Y (Top)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 18)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "X (Left)"
        '
        'Frm_KOT_Printing_Design_TEMPLATE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(791, 347)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DB_Item_Desc_Char_Length_KOT)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Grp_Footer)
        Me.Controls.Add(Me.Grp_Detail)
        Me.Controls.Add(Me.Cmd_Print_Invoice)
        Me.Controls.Add(Me.Cmd_Print_Preview)
        Me.Controls.Add(Me.Cmd_Save_Design)
        Me.Controls.Add(Me.Grp_Header)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "Frm_KOT_Printing_Design_TEMPLATE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "KOT Printing Design TEMPLATE"
        Me.Grp_Header.ResumeLayout(False)
        Me.Grp_Header.PerformLayout()
        Me.Grp_Detail.ResumeLayout(False)
        Me.Grp_Detail.PerformLayout()
        CType(Me.DB_Item_Desc_Char_Length_KOT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DB_HEIGHT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_WIDTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_X, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grp_Header As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Bill_No_Value As System.Windows.Forms.TextBox
    Friend WithEvents TXT_BILL_NO As System.Windows.Forms.TextBox
    Friend WithEvents TXT_CO_LINE1 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_BILL_DATE_VALUE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_BILL_DATE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_INVOICE_TITLE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MODE_VALUE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MODE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_LINE1 As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_Save_Design As System.Windows.Forms.Button
    Friend WithEvents Cmd_Print_Preview As System.Windows.Forms.Button
    Friend WithEvents Cmd_Print_Invoice As System.Windows.Forms.Button
    Friend WithEvents Grp_Detail As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_QTY_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ITEM_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents Grp_Footer As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_KOT_No_Value As System.Windows.Forms.TextBox
    Friend WithEvents TXT_KOT_NO As System.Windows.Forms.TextBox
    Friend WithEvents TXT_LINE_DETAIL As System.Windows.Forms.TextBox
    Friend WithEvents TXT_BILL_REMARK As System.Windows.Forms.TextBox
    Friend WithEvents DB_Item_Desc_Char_Length_KOT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DB_HEIGHT As System.Windows.Forms.NumericUpDown
    Friend WithEvents DB_WIDTH As System.Windows.Forms.NumericUpDown
    Friend WithEvents DB_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents db_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Save_Logo As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
