<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Bill_Printing_Design_TEMPLATE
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
        Me.TXT_CO_LINE5 = New System.Windows.Forms.TextBox()
        Me.TXT_LINE1 = New System.Windows.Forms.TextBox()
        Me.TXT_MODE_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_MODE = New System.Windows.Forms.TextBox()
        Me.TXT_CO_LINE4 = New System.Windows.Forms.TextBox()
        Me.TXT_BILL_DATE_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_BILL_DATE = New System.Windows.Forms.TextBox()
        Me.TXT_CO_LINE3 = New System.Windows.Forms.TextBox()
        Me.TXT_CO_LINE2 = New System.Windows.Forms.TextBox()
        Me.TXT_CO_LINE1 = New System.Windows.Forms.TextBox()
        Me.TXT_INVOICE_TITLE = New System.Windows.Forms.TextBox()
        Me.Txt_Bill_No_Value = New System.Windows.Forms.TextBox()
        Me.TXT_BILL_NO = New System.Windows.Forms.TextBox()
        Me.Cmd_Save_Design = New System.Windows.Forms.Button()
        Me.Cmd_Print_Preview = New System.Windows.Forms.Button()
        Me.Cmd_Print_Invoice = New System.Windows.Forms.Button()
        Me.Grp_Detail = New System.Windows.Forms.GroupBox()
        Me.TXT_VALUE_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_RATE_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_QTY_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_ITEM_TEXT = New System.Windows.Forms.TextBox()
        Me.Grp_Footer = New System.Windows.Forms.GroupBox()
        Me.TXT_TOTALAFTAX_AMOUNT = New System.Windows.Forms.TextBox()
        Me.TXT_TAX_AMOUNT_AMOUNT = New System.Windows.Forms.TextBox()
        Me.TXT_TAXBLE_AMOUNT = New System.Windows.Forms.TextBox()
        Me.TXT_TAX_PER_RATE = New System.Windows.Forms.TextBox()
        Me.TXT_TOTALAFTAX_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_TAX_AMOUNT_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_TAXBLE_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_TAX_PER_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_VAT_VALUE_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_VAT_VALUE_TEXT = New System.Windows.Forms.TextBox()
        Me.Txt_Footer_Line6 = New System.Windows.Forms.TextBox()
        Me.Txt_Footer_Line5 = New System.Windows.Forms.TextBox()
        Me.Txt_Footer_Line4 = New System.Windows.Forms.TextBox()
        Me.Txt_Footer_Line3 = New System.Windows.Forms.TextBox()
        Me.Txt_Footer_Line2 = New System.Windows.Forms.TextBox()
        Me.Txt_Footer_Line1 = New System.Windows.Forms.TextBox()
        Me.TXT_NETAMT_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_NETAMT_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_DISCAMT_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_DISCAMT_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_GROSSAMT_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_GROSSAMT_TEXT = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DB_Item_Desc_Char_Length = New System.Windows.Forms.NumericUpDown()
        Me.Cmd_Sample_Data_Second_Language = New System.Windows.Forms.Button()
        Me.Chk_LTOL_TAX = New System.Windows.Forms.CheckBox()
        Me.Chk_Amt_WO_TAX_For_In_Method = New System.Windows.Forms.CheckBox()
        Me.Chk_TAX_BreakUp_Requred = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DB_Bar_Code_Gap = New System.Windows.Forms.NumericUpDown()
        Me.Chk_Invoice_BarCodePrint = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.db_Invoice_BarCode_Left = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.db_Line_Gap = New System.Windows.Forms.NumericUpDown()
        Me.Grp_Header.SuspendLayout()
        Me.Grp_Detail.SuspendLayout()
        Me.Grp_Footer.SuspendLayout()
        CType(Me.DB_Item_Desc_Char_Length, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DB_Bar_Code_Gap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_Invoice_BarCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_Line_Gap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grp_Header
        '
        Me.Grp_Header.Controls.Add(Me.TXT_BILL_REMARK)
        Me.Grp_Header.Controls.Add(Me.TXT_CO_LINE5)
        Me.Grp_Header.Controls.Add(Me.TXT_LINE1)
        Me.Grp_Header.Controls.Add(Me.TXT_MODE_VALUE)
        Me.Grp_Header.Controls.Add(Me.TXT_MODE)
        Me.Grp_Header.Controls.Add(Me.TXT_CO_LINE4)
        Me.Grp_Header.Controls.Add(Me.TXT_BILL_DATE_VALUE)
        Me.Grp_Header.Controls.Add(Me.TXT_BILL_DATE)
        Me.Grp_Header.Controls.Add(Me.TXT_CO_LINE3)
        Me.Grp_Header.Controls.Add(Me.TXT_CO_LINE2)
        Me.Grp_Header.Controls.Add(Me.TXT_CO_LINE1)
        Me.Grp_Header.Controls.Add(Me.TXT_INVOICE_TITLE)
        Me.Grp_Header.Controls.Add(Me.Txt_Bill_No_Value)
        Me.Grp_Header.Controls.Add(Me.TXT_BILL_NO)
        Me.Grp_Header.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_Header.Location = New System.Drawing.Point(1, -3)
        Me.Grp_Header.Name = "Grp_Header"
        Me.Grp_Header.Size = New System.Drawing.Size(421, 220)
        Me.Grp_Header.TabIndex = 6
        Me.Grp_Header.TabStop = False
        Me.Grp_Header.Text = "Header"
        '
        'TXT_BILL_REMARK
        '
        Me.TXT_BILL_REMARK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_BILL_REMARK.ForeColor = System.Drawing.Color.Black
        Me.TXT_BILL_REMARK.Location = New System.Drawing.Point(257, 114)
        Me.TXT_BILL_REMARK.Name = "TXT_BILL_REMARK"
        Me.TXT_BILL_REMARK.ReadOnly = True
        Me.TXT_BILL_REMARK.Size = New System.Drawing.Size(150, 21)
        Me.TXT_BILL_REMARK.TabIndex = 26
        Me.TXT_BILL_REMARK.Tag = ""
        Me.TXT_BILL_REMARK.Text = "BILL REMARK"
        '
        'TXT_CO_LINE5
        '
        Me.TXT_CO_LINE5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_CO_LINE5.ForeColor = System.Drawing.Color.Black
        Me.TXT_CO_LINE5.Location = New System.Drawing.Point(212, 87)
        Me.TXT_CO_LINE5.Name = "TXT_CO_LINE5"
        Me.TXT_CO_LINE5.Size = New System.Drawing.Size(208, 21)
        Me.TXT_CO_LINE5.TabIndex = 23
        Me.TXT_CO_LINE5.Tag = ""
        Me.TXT_CO_LINE5.Text = "HEAD LINE4"
        '
        'TXT_LINE1
        '
        Me.TXT_LINE1.Font = New System.Drawing.Font("Arial", 3.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_LINE1.ForeColor = System.Drawing.Color.Black
        Me.TXT_LINE1.Location = New System.Drawing.Point(7, 197)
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
        Me.TXT_MODE_VALUE.Location = New System.Drawing.Point(169, 173)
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
        Me.TXT_MODE.Location = New System.Drawing.Point(7, 173)
        Me.TXT_MODE.Name = "TXT_MODE"
        Me.TXT_MODE.Size = New System.Drawing.Size(150, 21)
        Me.TXT_MODE.TabIndex = 16
        Me.TXT_MODE.Tag = ""
        Me.TXT_MODE.Text = "MODE"
        '
        'TXT_CO_LINE4
        '
        Me.TXT_CO_LINE4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_CO_LINE4.ForeColor = System.Drawing.Color.Black
        Me.TXT_CO_LINE4.Location = New System.Drawing.Point(95, 79)
        Me.TXT_CO_LINE4.Name = "TXT_CO_LINE4"
        Me.TXT_CO_LINE4.Size = New System.Drawing.Size(208, 21)
        Me.TXT_CO_LINE4.TabIndex = 15
        Me.TXT_CO_LINE4.Tag = ""
        Me.TXT_CO_LINE4.Text = "HEAD LINE3"
        '
        'TXT_BILL_DATE_VALUE
        '
        Me.TXT_BILL_DATE_VALUE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_BILL_DATE_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_BILL_DATE_VALUE.Location = New System.Drawing.Point(169, 151)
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
        Me.TXT_BILL_DATE.Location = New System.Drawing.Point(7, 151)
        Me.TXT_BILL_DATE.Name = "TXT_BILL_DATE"
        Me.TXT_BILL_DATE.Size = New System.Drawing.Size(150, 21)
        Me.TXT_BILL_DATE.TabIndex = 13
        Me.TXT_BILL_DATE.Tag = ""
        Me.TXT_BILL_DATE.Text = "BILL DATE"
        '
        'TXT_CO_LINE3
        '
        Me.TXT_CO_LINE3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_CO_LINE3.ForeColor = System.Drawing.Color.Black
        Me.TXT_CO_LINE3.Location = New System.Drawing.Point(95, 57)
        Me.TXT_CO_LINE3.Name = "TXT_CO_LINE3"
        Me.TXT_CO_LINE3.Size = New System.Drawing.Size(208, 21)
        Me.TXT_CO_LINE3.TabIndex = 12
        Me.TXT_CO_LINE3.Tag = ""
        Me.TXT_CO_LINE3.Text = "HEAD LINE2"
        '
        'TXT_CO_LINE2
        '
        Me.TXT_CO_LINE2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_CO_LINE2.ForeColor = System.Drawing.Color.Black
        Me.TXT_CO_LINE2.Location = New System.Drawing.Point(95, 35)
        Me.TXT_CO_LINE2.Name = "TXT_CO_LINE2"
        Me.TXT_CO_LINE2.Size = New System.Drawing.Size(208, 21)
        Me.TXT_CO_LINE2.TabIndex = 11
        Me.TXT_CO_LINE2.Tag = ""
        Me.TXT_CO_LINE2.Text = "HEAD LINE1"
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
        Me.TXT_INVOICE_TITLE.Location = New System.Drawing.Point(154, 101)
        Me.TXT_INVOICE_TITLE.Name = "TXT_INVOICE_TITLE"
        Me.TXT_INVOICE_TITLE.Size = New System.Drawing.Size(97, 25)
        Me.TXT_INVOICE_TITLE.TabIndex = 9
        Me.TXT_INVOICE_TITLE.Tag = ""
        Me.TXT_INVOICE_TITLE.Text = "INVOICE "
        '
        'Txt_Bill_No_Value
        '
        Me.Txt_Bill_No_Value.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Bill_No_Value.ForeColor = System.Drawing.Color.Black
        Me.Txt_Bill_No_Value.Location = New System.Drawing.Point(169, 128)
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
        Me.TXT_BILL_NO.Location = New System.Drawing.Point(7, 128)
        Me.TXT_BILL_NO.Name = "TXT_BILL_NO"
        Me.TXT_BILL_NO.Size = New System.Drawing.Size(150, 21)
        Me.TXT_BILL_NO.TabIndex = 7
        Me.TXT_BILL_NO.Tag = ""
        Me.TXT_BILL_NO.Text = "BILL NO"
        '
        'Cmd_Save_Design
        '
        Me.Cmd_Save_Design.BackColor = System.Drawing.Color.Chartreuse
        Me.Cmd_Save_Design.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save_Design.Location = New System.Drawing.Point(448, 91)
        Me.Cmd_Save_Design.Name = "Cmd_Save_Design"
        Me.Cmd_Save_Design.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Save_Design.TabIndex = 7
        Me.Cmd_Save_Design.Text = "Save Design"
        Me.Cmd_Save_Design.UseVisualStyleBackColor = False
        '
        'Cmd_Print_Preview
        '
        Me.Cmd_Print_Preview.Location = New System.Drawing.Point(448, 51)
        Me.Cmd_Print_Preview.Name = "Cmd_Print_Preview"
        Me.Cmd_Print_Preview.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Print_Preview.TabIndex = 8
        Me.Cmd_Print_Preview.Text = "PreView Design (Image)"
        Me.Cmd_Print_Preview.UseVisualStyleBackColor = True
        '
        'Cmd_Print_Invoice
        '
        Me.Cmd_Print_Invoice.Location = New System.Drawing.Point(448, 10)
        Me.Cmd_Print_Invoice.Name = "Cmd_Print_Invoice"
        Me.Cmd_Print_Invoice.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Print_Invoice.TabIndex = 9
        Me.Cmd_Print_Invoice.Text = "PreView Invoice"
        Me.Cmd_Print_Invoice.UseVisualStyleBackColor = True
        '
        'Grp_Detail
        '
        Me.Grp_Detail.Controls.Add(Me.TXT_VALUE_TEXT)
        Me.Grp_Detail.Controls.Add(Me.TXT_RATE_TEXT)
        Me.Grp_Detail.Controls.Add(Me.TXT_QTY_TEXT)
        Me.Grp_Detail.Controls.Add(Me.TXT_ITEM_TEXT)
        Me.Grp_Detail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_Detail.Location = New System.Drawing.Point(2, 208)
        Me.Grp_Detail.Name = "Grp_Detail"
        Me.Grp_Detail.Size = New System.Drawing.Size(419, 57)
        Me.Grp_Detail.TabIndex = 10
        Me.Grp_Detail.TabStop = False
        Me.Grp_Detail.Text = "Detail"
        '
        'TXT_VALUE_TEXT
        '
        Me.TXT_VALUE_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_VALUE_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_VALUE_TEXT.Location = New System.Drawing.Point(297, 18)
        Me.TXT_VALUE_TEXT.Name = "TXT_VALUE_TEXT"
        Me.TXT_VALUE_TEXT.Size = New System.Drawing.Size(75, 21)
        Me.TXT_VALUE_TEXT.TabIndex = 25
        Me.TXT_VALUE_TEXT.Tag = ""
        Me.TXT_VALUE_TEXT.Text = "VALUE"
        Me.TXT_VALUE_TEXT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_RATE_TEXT
        '
        Me.TXT_RATE_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_RATE_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_RATE_TEXT.Location = New System.Drawing.Point(237, 18)
        Me.TXT_RATE_TEXT.Name = "TXT_RATE_TEXT"
        Me.TXT_RATE_TEXT.Size = New System.Drawing.Size(49, 21)
        Me.TXT_RATE_TEXT.TabIndex = 24
        Me.TXT_RATE_TEXT.Tag = ""
        Me.TXT_RATE_TEXT.Text = "RATE"
        Me.TXT_RATE_TEXT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_QTY_TEXT
        '
        Me.TXT_QTY_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_QTY_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_QTY_TEXT.Location = New System.Drawing.Point(186, 18)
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
        Me.TXT_ITEM_TEXT.Location = New System.Drawing.Point(6, 18)
        Me.TXT_ITEM_TEXT.Name = "TXT_ITEM_TEXT"
        Me.TXT_ITEM_TEXT.Size = New System.Drawing.Size(117, 21)
        Me.TXT_ITEM_TEXT.TabIndex = 22
        Me.TXT_ITEM_TEXT.Tag = ""
        Me.TXT_ITEM_TEXT.Text = "ITEM TEXT"
        '
        'Grp_Footer
        '
        Me.Grp_Footer.Controls.Add(Me.TXT_TOTALAFTAX_AMOUNT)
        Me.Grp_Footer.Controls.Add(Me.TXT_TAX_AMOUNT_AMOUNT)
        Me.Grp_Footer.Controls.Add(Me.TXT_TAXBLE_AMOUNT)
        Me.Grp_Footer.Controls.Add(Me.TXT_TAX_PER_RATE)
        Me.Grp_Footer.Controls.Add(Me.TXT_TOTALAFTAX_TEXT)
        Me.Grp_Footer.Controls.Add(Me.TXT_TAX_AMOUNT_TEXT)
        Me.Grp_Footer.Controls.Add(Me.TXT_TAXBLE_TEXT)
        Me.Grp_Footer.Controls.Add(Me.TXT_TAX_PER_TEXT)
        Me.Grp_Footer.Controls.Add(Me.TXT_VAT_VALUE_VALUE)
        Me.Grp_Footer.Controls.Add(Me.TXT_VAT_VALUE_TEXT)
        Me.Grp_Footer.Controls.Add(Me.Txt_Footer_Line6)
        Me.Grp_Footer.Controls.Add(Me.Txt_Footer_Line5)
        Me.Grp_Footer.Controls.Add(Me.Txt_Footer_Line4)
        Me.Grp_Footer.Controls.Add(Me.Txt_Footer_Line3)
        Me.Grp_Footer.Controls.Add(Me.Txt_Footer_Line2)
        Me.Grp_Footer.Controls.Add(Me.Txt_Footer_Line1)
        Me.Grp_Footer.Controls.Add(Me.TXT_NETAMT_VALUE)
        Me.Grp_Footer.Controls.Add(Me.TXT_NETAMT_TEXT)
        Me.Grp_Footer.Controls.Add(Me.TXT_DISCAMT_VALUE)
        Me.Grp_Footer.Controls.Add(Me.TXT_DISCAMT_TEXT)
        Me.Grp_Footer.Controls.Add(Me.TXT_GROSSAMT_VALUE)
        Me.Grp_Footer.Controls.Add(Me.TXT_GROSSAMT_TEXT)
        Me.Grp_Footer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_Footer.Location = New System.Drawing.Point(3, 254)
        Me.Grp_Footer.Name = "Grp_Footer"
        Me.Grp_Footer.Size = New System.Drawing.Size(418, 295)
        Me.Grp_Footer.TabIndex = 11
        Me.Grp_Footer.TabStop = False
        Me.Grp_Footer.Text = "Footer"
        '
        'TXT_TOTALAFTAX_AMOUNT
        '
        Me.TXT_TOTALAFTAX_AMOUNT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TOTALAFTAX_AMOUNT.ForeColor = System.Drawing.Color.Black
        Me.TXT_TOTALAFTAX_AMOUNT.Location = New System.Drawing.Point(272, 257)
        Me.TXT_TOTALAFTAX_AMOUNT.Name = "TXT_TOTALAFTAX_AMOUNT"
        Me.TXT_TOTALAFTAX_AMOUNT.Size = New System.Drawing.Size(61, 21)
        Me.TXT_TOTALAFTAX_AMOUNT.TabIndex = 44
        Me.TXT_TOTALAFTAX_AMOUNT.Tag = ""
        Me.TXT_TOTALAFTAX_AMOUNT.Text = "XXXXX"
        Me.TXT_TOTALAFTAX_AMOUNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_TAX_AMOUNT_AMOUNT
        '
        Me.TXT_TAX_AMOUNT_AMOUNT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TAX_AMOUNT_AMOUNT.ForeColor = System.Drawing.Color.Black
        Me.TXT_TAX_AMOUNT_AMOUNT.Location = New System.Drawing.Point(174, 257)
        Me.TXT_TAX_AMOUNT_AMOUNT.Name = "TXT_TAX_AMOUNT_AMOUNT"
        Me.TXT_TAX_AMOUNT_AMOUNT.Size = New System.Drawing.Size(69, 21)
        Me.TXT_TAX_AMOUNT_AMOUNT.TabIndex = 43
        Me.TXT_TAX_AMOUNT_AMOUNT.Tag = ""
        Me.TXT_TAX_AMOUNT_AMOUNT.Text = "XXXXX"
        Me.TXT_TAX_AMOUNT_AMOUNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_TAXBLE_AMOUNT
        '
        Me.TXT_TAXBLE_AMOUNT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TAXBLE_AMOUNT.ForeColor = System.Drawing.Color.Black
        Me.TXT_TAXBLE_AMOUNT.Location = New System.Drawing.Point(70, 257)
        Me.TXT_TAXBLE_AMOUNT.Name = "TXT_TAXBLE_AMOUNT"
        Me.TXT_TAXBLE_AMOUNT.Size = New System.Drawing.Size(76, 21)
        Me.TXT_TAXBLE_AMOUNT.TabIndex = 42
        Me.TXT_TAXBLE_AMOUNT.Tag = ""
        Me.TXT_TAXBLE_AMOUNT.Text = "XXXXX"
        Me.TXT_TAXBLE_AMOUNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_TAX_PER_RATE
        '
        Me.TXT_TAX_PER_RATE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TAX_PER_RATE.ForeColor = System.Drawing.Color.Black
        Me.TXT_TAX_PER_RATE.Location = New System.Drawing.Point(6, 257)
        Me.TXT_TAX_PER_RATE.Name = "TXT_TAX_PER_RATE"
        Me.TXT_TAX_PER_RATE.Size = New System.Drawing.Size(46, 21)
        Me.TXT_TAX_PER_RATE.TabIndex = 41
        Me.TXT_TAX_PER_RATE.Tag = ""
        Me.TXT_TAX_PER_RATE.Text = "XXXXX"
        Me.TXT_TAX_PER_RATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_TOTALAFTAX_TEXT
        '
        Me.TXT_TOTALAFTAX_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TOTALAFTAX_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_TOTALAFTAX_TEXT.Location = New System.Drawing.Point(272, 232)
        Me.TXT_TOTALAFTAX_TEXT.Name = "TXT_TOTALAFTAX_TEXT"
        Me.TXT_TOTALAFTAX_TEXT.Size = New System.Drawing.Size(62, 21)
        Me.TXT_TOTALAFTAX_TEXT.TabIndex = 40
        Me.TXT_TOTALAFTAX_TEXT.Tag = ""
        Me.TXT_TOTALAFTAX_TEXT.Text = "Total"
        Me.TXT_TOTALAFTAX_TEXT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_TAX_AMOUNT_TEXT
        '
        Me.TXT_TAX_AMOUNT_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TAX_AMOUNT_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_TAX_AMOUNT_TEXT.Location = New System.Drawing.Point(174, 232)
        Me.TXT_TAX_AMOUNT_TEXT.Name = "TXT_TAX_AMOUNT_TEXT"
        Me.TXT_TAX_AMOUNT_TEXT.Size = New System.Drawing.Size(71, 21)
        Me.TXT_TAX_AMOUNT_TEXT.TabIndex = 39
        Me.TXT_TAX_AMOUNT_TEXT.Tag = ""
        Me.TXT_TAX_AMOUNT_TEXT.Text = "Tax Amount"
        Me.TXT_TAX_AMOUNT_TEXT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_TAXBLE_TEXT
        '
        Me.TXT_TAXBLE_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TAXBLE_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_TAXBLE_TEXT.Location = New System.Drawing.Point(70, 232)
        Me.TXT_TAXBLE_TEXT.Name = "TXT_TAXBLE_TEXT"
        Me.TXT_TAXBLE_TEXT.Size = New System.Drawing.Size(77, 21)
        Me.TXT_TAXBLE_TEXT.TabIndex = 38
        Me.TXT_TAXBLE_TEXT.Tag = ""
        Me.TXT_TAXBLE_TEXT.Text = "Taxable Amt."
        Me.TXT_TAXBLE_TEXT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_TAX_PER_TEXT
        '
        Me.TXT_TAX_PER_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TAX_PER_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_TAX_PER_TEXT.Location = New System.Drawing.Point(6, 232)
        Me.TXT_TAX_PER_TEXT.Name = "TXT_TAX_PER_TEXT"
        Me.TXT_TAX_PER_TEXT.Size = New System.Drawing.Size(45, 21)
        Me.TXT_TAX_PER_TEXT.TabIndex = 37
        Me.TXT_TAX_PER_TEXT.Tag = ""
        Me.TXT_TAX_PER_TEXT.Text = "%(TAX)"
        Me.TXT_TAX_PER_TEXT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_VAT_VALUE_VALUE
        '
        Me.TXT_VAT_VALUE_VALUE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_VAT_VALUE_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_VAT_VALUE_VALUE.Location = New System.Drawing.Point(284, 43)
        Me.TXT_VAT_VALUE_VALUE.Name = "TXT_VAT_VALUE_VALUE"
        Me.TXT_VAT_VALUE_VALUE.Size = New System.Drawing.Size(108, 21)
        Me.TXT_VAT_VALUE_VALUE.TabIndex = 36
        Me.TXT_VAT_VALUE_VALUE.Tag = ""
        Me.TXT_VAT_VALUE_VALUE.Text = "###,###.00"
        '
        'TXT_VAT_VALUE_TEXT
        '
        Me.TXT_VAT_VALUE_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_VAT_VALUE_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_VAT_VALUE_TEXT.Location = New System.Drawing.Point(284, 19)
        Me.TXT_VAT_VALUE_TEXT.Name = "TXT_VAT_VALUE_TEXT"
        Me.TXT_VAT_VALUE_TEXT.Size = New System.Drawing.Size(108, 21)
        Me.TXT_VAT_VALUE_TEXT.TabIndex = 35
        Me.TXT_VAT_VALUE_TEXT.Tag = ""
        Me.TXT_VAT_VALUE_TEXT.Text = "VAT Amount"
        '
        'Txt_Footer_Line6
        '
        Me.Txt_Footer_Line6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Footer_Line6.ForeColor = System.Drawing.Color.Black
        Me.Txt_Footer_Line6.Location = New System.Drawing.Point(6, 203)
        Me.Txt_Footer_Line6.Name = "Txt_Footer_Line6"
        Me.Txt_Footer_Line6.Size = New System.Drawing.Size(386, 21)
        Me.Txt_Footer_Line6.TabIndex = 34
        Me.Txt_Footer_Line6.Tag = ""
        Me.Txt_Footer_Line6.Text = "Remark6"
        '
        'Txt_Footer_Line5
        '
        Me.Txt_Footer_Line5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Footer_Line5.ForeColor = System.Drawing.Color.Black
        Me.Txt_Footer_Line5.Location = New System.Drawing.Point(6, 181)
        Me.Txt_Footer_Line5.Name = "Txt_Footer_Line5"
        Me.Txt_Footer_Line5.Size = New System.Drawing.Size(386, 21)
        Me.Txt_Footer_Line5.TabIndex = 33
        Me.Txt_Footer_Line5.Tag = ""
        Me.Txt_Footer_Line5.Text = "Remark5"
        '
        'Txt_Footer_Line4
        '
        Me.Txt_Footer_Line4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Footer_Line4.ForeColor = System.Drawing.Color.Black
        Me.Txt_Footer_Line4.Location = New System.Drawing.Point(6, 159)
        Me.Txt_Footer_Line4.Name = "Txt_Footer_Line4"
        Me.Txt_Footer_Line4.Size = New System.Drawing.Size(386, 21)
        Me.Txt_Footer_Line4.TabIndex = 32
        Me.Txt_Footer_Line4.Tag = ""
        Me.Txt_Footer_Line4.Text = "Remark4"
        '
        'Txt_Footer_Line3
        '
        Me.Txt_Footer_Line3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Footer_Line3.ForeColor = System.Drawing.Color.Black
        Me.Txt_Footer_Line3.Location = New System.Drawing.Point(6, 137)
        Me.Txt_Footer_Line3.Name = "Txt_Footer_Line3"
        Me.Txt_Footer_Line3.Size = New System.Drawing.Size(386, 21)
        Me.Txt_Footer_Line3.TabIndex = 31
        Me.Txt_Footer_Line3.Tag = ""
        Me.Txt_Footer_Line3.Text = "Remark3"
        '
        'Txt_Footer_Line2
        '
        Me.Txt_Footer_Line2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Footer_Line2.ForeColor = System.Drawing.Color.Black
        Me.Txt_Footer_Line2.Location = New System.Drawing.Point(6, 115)
        Me.Txt_Footer_Line2.Name = "Txt_Footer_Line2"
        Me.Txt_Footer_Line2.Size = New System.Drawing.Size(386, 21)
        Me.Txt_Footer_Line2.TabIndex = 30
        Me.Txt_Footer_Line2.Tag = ""
        Me.Txt_Footer_Line2.Text = "Remark2"
        '
        'Txt_Footer_Line1
        '
        Me.Txt_Footer_Line1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Footer_Line1.ForeColor = System.Drawing.Color.Black
        Me.Txt_Footer_Line1.Location = New System.Drawing.Point(6, 93)
        Me.Txt_Footer_Line1.Name = "Txt_Footer_Line1"
        Me.Txt_Footer_Line1.Size = New System.Drawing.Size(386, 21)
        Me.Txt_Footer_Line1.TabIndex = 29
        Me.Txt_Footer_Line1.Tag = ""
        Me.Txt_Footer_Line1.Text = "Remark1"
        '
        'TXT_NETAMT_VALUE
        '
        Me.TXT_NETAMT_VALUE.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_NETAMT_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_NETAMT_VALUE.Location = New System.Drawing.Point(184, 57)
        Me.TXT_NETAMT_VALUE.Name = "TXT_NETAMT_VALUE"
        Me.TXT_NETAMT_VALUE.Size = New System.Drawing.Size(75, 26)
        Me.TXT_NETAMT_VALUE.TabIndex = 28
        Me.TXT_NETAMT_VALUE.Tag = ""
        Me.TXT_NETAMT_VALUE.Text = "###,###.00"
        Me.TXT_NETAMT_VALUE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_NETAMT_TEXT
        '
        Me.TXT_NETAMT_TEXT.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_NETAMT_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_NETAMT_TEXT.Location = New System.Drawing.Point(5, 58)
        Me.TXT_NETAMT_TEXT.Name = "TXT_NETAMT_TEXT"
        Me.TXT_NETAMT_TEXT.Size = New System.Drawing.Size(117, 26)
        Me.TXT_NETAMT_TEXT.TabIndex = 27
        Me.TXT_NETAMT_TEXT.Tag = ""
        Me.TXT_NETAMT_TEXT.Text = "Net Amount"
        '
        'TXT_DISCAMT_VALUE
        '
        Me.TXT_DISCAMT_VALUE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_DISCAMT_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_DISCAMT_VALUE.Location = New System.Drawing.Point(184, 34)
        Me.TXT_DISCAMT_VALUE.Name = "TXT_DISCAMT_VALUE"
        Me.TXT_DISCAMT_VALUE.Size = New System.Drawing.Size(75, 21)
        Me.TXT_DISCAMT_VALUE.TabIndex = 26
        Me.TXT_DISCAMT_VALUE.Tag = ""
        Me.TXT_DISCAMT_VALUE.Text = "###,###.00"
        Me.TXT_DISCAMT_VALUE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_DISCAMT_TEXT
        '
        Me.TXT_DISCAMT_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_DISCAMT_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_DISCAMT_TEXT.Location = New System.Drawing.Point(5, 35)
        Me.TXT_DISCAMT_TEXT.Name = "TXT_DISCAMT_TEXT"
        Me.TXT_DISCAMT_TEXT.Size = New System.Drawing.Size(117, 21)
        Me.TXT_DISCAMT_TEXT.TabIndex = 25
        Me.TXT_DISCAMT_TEXT.Tag = ""
        Me.TXT_DISCAMT_TEXT.Text = "Discount Amount"
        '
        'TXT_GROSSAMT_VALUE
        '
        Me.TXT_GROSSAMT_VALUE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_GROSSAMT_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_GROSSAMT_VALUE.Location = New System.Drawing.Point(184, 11)
        Me.TXT_GROSSAMT_VALUE.Name = "TXT_GROSSAMT_VALUE"
        Me.TXT_GROSSAMT_VALUE.Size = New System.Drawing.Size(75, 21)
        Me.TXT_GROSSAMT_VALUE.TabIndex = 24
        Me.TXT_GROSSAMT_VALUE.Tag = ""
        Me.TXT_GROSSAMT_VALUE.Text = "###,###.00"
        Me.TXT_GROSSAMT_VALUE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_GROSSAMT_TEXT
        '
        Me.TXT_GROSSAMT_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_GROSSAMT_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_GROSSAMT_TEXT.Location = New System.Drawing.Point(5, 12)
        Me.TXT_GROSSAMT_TEXT.Name = "TXT_GROSSAMT_TEXT"
        Me.TXT_GROSSAMT_TEXT.Size = New System.Drawing.Size(117, 21)
        Me.TXT_GROSSAMT_TEXT.TabIndex = 23
        Me.TXT_GROSSAMT_TEXT.Tag = ""
        Me.TXT_GROSSAMT_TEXT.Text = "Gross Amount"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(3, 563)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(572, 50)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "To Move Group Scroll Mouse   Ctrl+F for Font Selection"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(427, 213)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 14)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Item Name Character Length"
        '
        'DB_Item_Desc_Char_Length
        '
        Me.DB_Item_Desc_Char_Length.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Item_Desc_Char_Length.Location = New System.Drawing.Point(430, 231)
        Me.DB_Item_Desc_Char_Length.Name = "DB_Item_Desc_Char_Length"
        Me.DB_Item_Desc_Char_Length.Size = New System.Drawing.Size(103, 26)
        Me.DB_Item_Desc_Char_Length.TabIndex = 14
        '
        'Cmd_Sample_Data_Second_Language
        '
        Me.Cmd_Sample_Data_Second_Language.Location = New System.Drawing.Point(430, 487)
        Me.Cmd_Sample_Data_Second_Language.Name = "Cmd_Sample_Data_Second_Language"
        Me.Cmd_Sample_Data_Second_Language.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Sample_Data_Second_Language.TabIndex = 17
        Me.Cmd_Sample_Data_Second_Language.Text = "Sample Data Second. Langauge"
        Me.Cmd_Sample_Data_Second_Language.UseVisualStyleBackColor = True
        '
        'Chk_LTOL_TAX
        '
        Me.Chk_LTOL_TAX.AutoSize = True
        Me.Chk_LTOL_TAX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_LTOL_TAX.Location = New System.Drawing.Point(439, 142)
        Me.Chk_LTOL_TAX.Name = "Chk_LTOL_TAX"
        Me.Chk_LTOL_TAX.Size = New System.Drawing.Size(145, 20)
        Me.Chk_LTOL_TAX.TabIndex = 18
        Me.Chk_LTOL_TAX.Text = "Line To Line TAX"
        Me.Chk_LTOL_TAX.UseVisualStyleBackColor = True
        '
        'Chk_Amt_WO_TAX_For_In_Method
        '
        Me.Chk_Amt_WO_TAX_For_In_Method.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Amt_WO_TAX_For_In_Method.Location = New System.Drawing.Point(427, 256)
        Me.Chk_Amt_WO_TAX_For_In_Method.Name = "Chk_Amt_WO_TAX_For_In_Method"
        Me.Chk_Amt_WO_TAX_For_In_Method.Size = New System.Drawing.Size(159, 79)
        Me.Chk_Amt_WO_TAX_For_In_Method.TabIndex = 19
        Me.Chk_Amt_WO_TAX_For_In_Method.Text = "Total Amount Without TAX (in Case Of Inclusive Method)"
        Me.Chk_Amt_WO_TAX_For_In_Method.UseVisualStyleBackColor = True
        '
        'Chk_TAX_BreakUp_Requred
        '
        Me.Chk_TAX_BreakUp_Requred.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_TAX_BreakUp_Requred.Location = New System.Drawing.Point(426, 525)
        Me.Chk_TAX_BreakUp_Requred.Name = "Chk_TAX_BreakUp_Requred"
        Me.Chk_TAX_BreakUp_Requred.Size = New System.Drawing.Size(167, 37)
        Me.Chk_TAX_BreakUp_Requred.TabIndex = 20
        Me.Chk_TAX_BreakUp_Requred.Text = "TAX Break-Up Required"
        Me.Chk_TAX_BreakUp_Requred.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.DB_Bar_Code_Gap)
        Me.Panel1.Controls.Add(Me.Chk_Invoice_BarCodePrint)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.db_Invoice_BarCode_Left)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(426, 338)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(163, 145)
        Me.Panel1.TabIndex = 21
        '
        'CheckBox1
        '
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(21, 103)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(128, 41)
        Me.CheckBox1.TabIndex = 58
        Me.CheckBox1.Text = "Line Wise TAX Printing"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 15)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Reduce (gap)+"
        '
        'DB_Bar_Code_Gap
        '
        Me.DB_Bar_Code_Gap.DecimalPlaces = 1
        Me.DB_Bar_Code_Gap.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Bar_Code_Gap.Location = New System.Drawing.Point(92, 63)
        Me.DB_Bar_Code_Gap.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_Bar_Code_Gap.Name = "DB_Bar_Code_Gap"
        Me.DB_Bar_Code_Gap.Size = New System.Drawing.Size(66, 22)
        Me.DB_Bar_Code_Gap.TabIndex = 56
        Me.DB_Bar_Code_Gap.Tag = "Item Rate"
        '
        'Chk_Invoice_BarCodePrint
        '
        Me.Chk_Invoice_BarCodePrint.AutoSize = True
        Me.Chk_Invoice_BarCodePrint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Invoice_BarCodePrint.Location = New System.Drawing.Point(21, 86)
        Me.Chk_Invoice_BarCodePrint.Name = "Chk_Invoice_BarCodePrint"
        Me.Chk_Invoice_BarCodePrint.Size = New System.Drawing.Size(116, 20)
        Me.Chk_Invoice_BarCodePrint.TabIndex = 55
        Me.Chk_Invoice_BarCodePrint.Text = "Print BarCode"
        Me.Chk_Invoice_BarCodePrint.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 41)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 18)
        Me.Label8.TabIndex = 54
        Me.Label8.Text = "X (Left)"
        '
        'db_Invoice_BarCode_Left
        '
        Me.db_Invoice_BarCode_Left.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.db_Invoice_BarCode_Left.Location = New System.Drawing.Point(92, 39)
        Me.db_Invoice_BarCode_Left.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.db_Invoice_BarCode_Left.Name = "db_Invoice_BarCode_Left"
        Me.db_Invoice_BarCode_Left.Size = New System.Drawing.Size(66, 22)
        Me.db_Invoice_BarCode_Left.TabIndex = 53
        Me.db_Invoice_BarCode_Left.Tag = "Item Rate"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(2, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(158, 43)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "To Print Barcode Install Font Bar39c.ttf"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(433, 181)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 14)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Line GAP"
        '
        'db_Line_Gap
        '
        Me.db_Line_Gap.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.db_Line_Gap.Location = New System.Drawing.Point(498, 176)
        Me.db_Line_Gap.Name = "db_Line_Gap"
        Me.db_Line_Gap.Size = New System.Drawing.Size(88, 26)
        Me.db_Line_Gap.TabIndex = 23
        '
        'Frm_Bill_Printing_Design_TEMPLATE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(596, 616)
        Me.Controls.Add(Me.db_Line_Gap)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Chk_TAX_BreakUp_Requred)
        Me.Controls.Add(Me.Chk_Amt_WO_TAX_For_In_Method)
        Me.Controls.Add(Me.Chk_LTOL_TAX)
        Me.Controls.Add(Me.Cmd_Sample_Data_Second_Language)
        Me.Controls.Add(Me.DB_Item_Desc_Char_Length)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Grp_Footer)
        Me.Controls.Add(Me.Grp_Detail)
        Me.Controls.Add(Me.Cmd_Print_Invoice)
        Me.Controls.Add(Me.Cmd_Print_Preview)
        Me.Controls.Add(Me.Cmd_Save_Design)
        Me.Controls.Add(Me.Grp_Header)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "Frm_Bill_Printing_Design_TEMPLATE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bill Printing Design TEMPLATE"
        Me.Grp_Header.ResumeLayout(False)
        Me.Grp_Header.PerformLayout()
        Me.Grp_Detail.ResumeLayout(False)
        Me.Grp_Detail.PerformLayout()
        Me.Grp_Footer.ResumeLayout(False)
        Me.Grp_Footer.PerformLayout()
        CType(Me.DB_Item_Desc_Char_Length, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DB_Bar_Code_Gap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_Invoice_BarCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_Line_Gap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grp_Header As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Bill_No_Value As System.Windows.Forms.TextBox
    Friend WithEvents TXT_BILL_NO As System.Windows.Forms.TextBox
    Friend WithEvents TXT_CO_LINE3 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_CO_LINE2 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_CO_LINE1 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_CO_LINE4 As System.Windows.Forms.TextBox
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
    Friend WithEvents TXT_VALUE_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_RATE_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_QTY_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ITEM_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents Grp_Footer As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TXT_NETAMT_VALUE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_NETAMT_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_DISCAMT_VALUE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_DISCAMT_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_GROSSAMT_VALUE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_GROSSAMT_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Footer_Line5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Footer_Line4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Footer_Line3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Footer_Line2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Footer_Line1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Footer_Line6 As System.Windows.Forms.TextBox
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents TXT_CO_LINE5 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_BILL_REMARK As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DB_Item_Desc_Char_Length As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cmd_Sample_Data_Second_Language As System.Windows.Forms.Button
    Friend WithEvents Chk_LTOL_TAX As System.Windows.Forms.CheckBox
    Friend WithEvents TXT_VAT_VALUE_VALUE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_VAT_VALUE_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TAX_PER_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TOTALAFTAX_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TAX_AMOUNT_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TAXBLE_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TOTALAFTAX_AMOUNT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TAX_AMOUNT_AMOUNT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TAXBLE_AMOUNT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TAX_PER_RATE As System.Windows.Forms.TextBox
    Friend WithEvents Chk_Amt_WO_TAX_For_In_Method As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_TAX_BreakUp_Requred As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DB_Bar_Code_Gap As System.Windows.Forms.NumericUpDown
    Friend WithEvents Chk_Invoice_BarCodePrint As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents db_Invoice_BarCode_Left As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents db_Line_Gap As System.Windows.Forms.NumericUpDown
End Class
