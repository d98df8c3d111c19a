<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Receipt_Printing_Design_TEMPLATE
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
        Me.TXT_VAT_VALUE_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_VAT_VALUE_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_RETURN_AMT_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_RETURN_AMT_TEXT = New System.Windows.Forms.TextBox()
        Me.TXT_TENDERED_AMT_VALUE = New System.Windows.Forms.TextBox()
        Me.TXT_TENDERED_AMT_TEXT = New System.Windows.Forms.TextBox()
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cmd_Sample_Data_Second_Language = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Chk_LTOL_TAX = New System.Windows.Forms.CheckBox()
        Me.Chk_Amt_WO_TAX_For_In_Method = New System.Windows.Forms.CheckBox()
        Me.Cmd_MB_BarCodeSetting = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DB_HEIGHT_FOOTER = New System.Windows.Forms.NumericUpDown()
        Me.DB_WIDTH_FOOTER = New System.Windows.Forms.NumericUpDown()
        Me.DB_Y_FOOTER = New System.Windows.Forms.NumericUpDown()
        Me.db_X_FOOTER = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cmd_Save_Logo_Footer = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Copy_Format_From_Bill = New System.Windows.Forms.Button()
        Me.Cmd_Print_Invoice_IMAGE = New System.Windows.Forms.Button()
        Me.Chk_KOT_No_Required = New System.Windows.Forms.CheckBox()
        Me.Grp_Header.SuspendLayout()
        Me.Grp_Detail.SuspendLayout()
        Me.Grp_Footer.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DB_HEIGHT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_WIDTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_X, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DB_HEIGHT_FOOTER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_WIDTH_FOOTER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_Y_FOOTER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_X_FOOTER, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grp_Header
        '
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
        'TXT_CO_LINE5
        '
        Me.TXT_CO_LINE5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_CO_LINE5.ForeColor = System.Drawing.Color.Black
        Me.TXT_CO_LINE5.Location = New System.Drawing.Point(233, 87)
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
        Me.Cmd_Save_Design.BackColor = System.Drawing.Color.LawnGreen
        Me.Cmd_Save_Design.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save_Design.Location = New System.Drawing.Point(448, 80)
        Me.Cmd_Save_Design.Name = "Cmd_Save_Design"
        Me.Cmd_Save_Design.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Save_Design.TabIndex = 7
        Me.Cmd_Save_Design.Text = "Save Design"
        Me.Cmd_Save_Design.UseVisualStyleBackColor = False
        '
        'Cmd_Print_Preview
        '
        Me.Cmd_Print_Preview.Location = New System.Drawing.Point(448, 41)
        Me.Cmd_Print_Preview.Name = "Cmd_Print_Preview"
        Me.Cmd_Print_Preview.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Print_Preview.TabIndex = 8
        Me.Cmd_Print_Preview.Text = "PreView Design (Image)"
        Me.Cmd_Print_Preview.UseVisualStyleBackColor = True
        '
        'Cmd_Print_Invoice
        '
        Me.Cmd_Print_Invoice.Location = New System.Drawing.Point(448, 3)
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
        Me.Grp_Detail.Location = New System.Drawing.Point(2, 209)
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
        Me.Grp_Footer.Controls.Add(Me.TXT_VAT_VALUE_VALUE)
        Me.Grp_Footer.Controls.Add(Me.TXT_VAT_VALUE_TEXT)
        Me.Grp_Footer.Controls.Add(Me.TXT_RETURN_AMT_VALUE)
        Me.Grp_Footer.Controls.Add(Me.TXT_RETURN_AMT_TEXT)
        Me.Grp_Footer.Controls.Add(Me.TXT_TENDERED_AMT_VALUE)
        Me.Grp_Footer.Controls.Add(Me.TXT_TENDERED_AMT_TEXT)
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
        Me.Grp_Footer.Size = New System.Drawing.Size(418, 270)
        Me.Grp_Footer.TabIndex = 11
        Me.Grp_Footer.TabStop = False
        Me.Grp_Footer.Text = "Footer"
        '
        'TXT_VAT_VALUE_VALUE
        '
        Me.TXT_VAT_VALUE_VALUE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_VAT_VALUE_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_VAT_VALUE_VALUE.Location = New System.Drawing.Point(296, 59)
        Me.TXT_VAT_VALUE_VALUE.Name = "TXT_VAT_VALUE_VALUE"
        Me.TXT_VAT_VALUE_VALUE.Size = New System.Drawing.Size(108, 21)
        Me.TXT_VAT_VALUE_VALUE.TabIndex = 40
        Me.TXT_VAT_VALUE_VALUE.Tag = ""
        Me.TXT_VAT_VALUE_VALUE.Text = "###,###.00"
        '
        'TXT_VAT_VALUE_TEXT
        '
        Me.TXT_VAT_VALUE_TEXT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_VAT_VALUE_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_VAT_VALUE_TEXT.Location = New System.Drawing.Point(296, 35)
        Me.TXT_VAT_VALUE_TEXT.Name = "TXT_VAT_VALUE_TEXT"
        Me.TXT_VAT_VALUE_TEXT.Size = New System.Drawing.Size(108, 21)
        Me.TXT_VAT_VALUE_TEXT.TabIndex = 39
        Me.TXT_VAT_VALUE_TEXT.Tag = ""
        Me.TXT_VAT_VALUE_TEXT.Text = "VAT Amount"
        '
        'TXT_RETURN_AMT_VALUE
        '
        Me.TXT_RETURN_AMT_VALUE.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_RETURN_AMT_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_RETURN_AMT_VALUE.Location = New System.Drawing.Point(184, 112)
        Me.TXT_RETURN_AMT_VALUE.Name = "TXT_RETURN_AMT_VALUE"
        Me.TXT_RETURN_AMT_VALUE.Size = New System.Drawing.Size(75, 26)
        Me.TXT_RETURN_AMT_VALUE.TabIndex = 38
        Me.TXT_RETURN_AMT_VALUE.Tag = ""
        Me.TXT_RETURN_AMT_VALUE.Text = "###,###.00"
        Me.TXT_RETURN_AMT_VALUE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_RETURN_AMT_TEXT
        '
        Me.TXT_RETURN_AMT_TEXT.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_RETURN_AMT_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_RETURN_AMT_TEXT.Location = New System.Drawing.Point(5, 113)
        Me.TXT_RETURN_AMT_TEXT.Name = "TXT_RETURN_AMT_TEXT"
        Me.TXT_RETURN_AMT_TEXT.Size = New System.Drawing.Size(146, 26)
        Me.TXT_RETURN_AMT_TEXT.TabIndex = 37
        Me.TXT_RETURN_AMT_TEXT.Tag = ""
        Me.TXT_RETURN_AMT_TEXT.Text = "Return Amount"
        '
        'TXT_TENDERED_AMT_VALUE
        '
        Me.TXT_TENDERED_AMT_VALUE.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TENDERED_AMT_VALUE.ForeColor = System.Drawing.Color.Black
        Me.TXT_TENDERED_AMT_VALUE.Location = New System.Drawing.Point(184, 85)
        Me.TXT_TENDERED_AMT_VALUE.Name = "TXT_TENDERED_AMT_VALUE"
        Me.TXT_TENDERED_AMT_VALUE.Size = New System.Drawing.Size(75, 26)
        Me.TXT_TENDERED_AMT_VALUE.TabIndex = 36
        Me.TXT_TENDERED_AMT_VALUE.Tag = ""
        Me.TXT_TENDERED_AMT_VALUE.Text = "###,###.00"
        Me.TXT_TENDERED_AMT_VALUE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TXT_TENDERED_AMT_TEXT
        '
        Me.TXT_TENDERED_AMT_TEXT.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TENDERED_AMT_TEXT.ForeColor = System.Drawing.Color.Black
        Me.TXT_TENDERED_AMT_TEXT.Location = New System.Drawing.Point(5, 86)
        Me.TXT_TENDERED_AMT_TEXT.Name = "TXT_TENDERED_AMT_TEXT"
        Me.TXT_TENDERED_AMT_TEXT.Size = New System.Drawing.Size(146, 26)
        Me.TXT_TENDERED_AMT_TEXT.TabIndex = 35
        Me.TXT_TENDERED_AMT_TEXT.Tag = ""
        Me.TXT_TENDERED_AMT_TEXT.Text = "Tendered Amount"
        '
        'Txt_Footer_Line6
        '
        Me.Txt_Footer_Line6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Footer_Line6.ForeColor = System.Drawing.Color.Black
        Me.Txt_Footer_Line6.Location = New System.Drawing.Point(6, 249)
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
        Me.Txt_Footer_Line5.Location = New System.Drawing.Point(6, 227)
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
        Me.Txt_Footer_Line4.Location = New System.Drawing.Point(6, 205)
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
        Me.Txt_Footer_Line3.Location = New System.Drawing.Point(6, 183)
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
        Me.Txt_Footer_Line2.Location = New System.Drawing.Point(6, 161)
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
        Me.Txt_Footer_Line1.Location = New System.Drawing.Point(6, 139)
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
        Me.Label1.Location = New System.Drawing.Point(102, 527)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(572, 50)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "To Move Group Scroll Mouse    Ctrl+F for Font Selection"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(430, 177)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(163, 223)
        Me.GroupBox1.TabIndex = 13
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "X (Left)"
        '
        'Cmd_Sample_Data_Second_Language
        '
        Me.Cmd_Sample_Data_Second_Language.Location = New System.Drawing.Point(428, 488)
        Me.Cmd_Sample_Data_Second_Language.Name = "Cmd_Sample_Data_Second_Language"
        Me.Cmd_Sample_Data_Second_Language.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Sample_Data_Second_Language.TabIndex = 17
        Me.Cmd_Sample_Data_Second_Language.Text = "Sample Data Second. Langauge"
        Me.Cmd_Sample_Data_Second_Language.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Chk_LTOL_TAX)
        Me.Panel1.Location = New System.Drawing.Point(428, 125)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(162, 46)
        Me.Panel1.TabIndex = 18
        '
        'Chk_LTOL_TAX
        '
        Me.Chk_LTOL_TAX.AutoSize = True
        Me.Chk_LTOL_TAX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_LTOL_TAX.Location = New System.Drawing.Point(11, 13)
        Me.Chk_LTOL_TAX.Name = "Chk_LTOL_TAX"
        Me.Chk_LTOL_TAX.Size = New System.Drawing.Size(145, 20)
        Me.Chk_LTOL_TAX.TabIndex = 20
        Me.Chk_LTOL_TAX.Text = "Line To Line TAX"
        Me.Chk_LTOL_TAX.UseVisualStyleBackColor = True
        '
        'Chk_Amt_WO_TAX_For_In_Method
        '
        Me.Chk_Amt_WO_TAX_For_In_Method.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Amt_WO_TAX_For_In_Method.Location = New System.Drawing.Point(431, 382)
        Me.Chk_Amt_WO_TAX_For_In_Method.Name = "Chk_Amt_WO_TAX_For_In_Method"
        Me.Chk_Amt_WO_TAX_For_In_Method.Size = New System.Drawing.Size(159, 70)
        Me.Chk_Amt_WO_TAX_For_In_Method.TabIndex = 20
        Me.Chk_Amt_WO_TAX_For_In_Method.Text = "Total Amount Without TAX (in Case Of Inclusive Method)"
        Me.Chk_Amt_WO_TAX_For_In_Method.UseVisualStyleBackColor = True
        '
        'Cmd_MB_BarCodeSetting
        '
        Me.Cmd_MB_BarCodeSetting.Location = New System.Drawing.Point(428, 458)
        Me.Cmd_MB_BarCodeSetting.Name = "Cmd_MB_BarCodeSetting"
        Me.Cmd_MB_BarCodeSetting.Size = New System.Drawing.Size(127, 28)
        Me.Cmd_MB_BarCodeSetting.TabIndex = 21
        Me.Cmd_MB_BarCodeSetting.Text = "BarCode Setting"
        Me.Cmd_MB_BarCodeSetting.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DB_HEIGHT_FOOTER)
        Me.GroupBox2.Controls.Add(Me.DB_WIDTH_FOOTER)
        Me.GroupBox2.Controls.Add(Me.DB_Y_FOOTER)
        Me.GroupBox2.Controls.Add(Me.db_X_FOOTER)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Cmd_Save_Logo_Footer)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(599, 177)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(163, 233)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Logo Footer File Position In Printing"
        '
        'DB_HEIGHT_FOOTER
        '
        Me.DB_HEIGHT_FOOTER.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_HEIGHT_FOOTER.Location = New System.Drawing.Point(72, 101)
        Me.DB_HEIGHT_FOOTER.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_HEIGHT_FOOTER.Name = "DB_HEIGHT_FOOTER"
        Me.DB_HEIGHT_FOOTER.Size = New System.Drawing.Size(66, 22)
        Me.DB_HEIGHT_FOOTER.TabIndex = 53
        Me.DB_HEIGHT_FOOTER.Tag = "Item Rate"
        '
        'DB_WIDTH_FOOTER
        '
        Me.DB_WIDTH_FOOTER.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_WIDTH_FOOTER.Location = New System.Drawing.Point(72, 75)
        Me.DB_WIDTH_FOOTER.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_WIDTH_FOOTER.Name = "DB_WIDTH_FOOTER"
        Me.DB_WIDTH_FOOTER.Size = New System.Drawing.Size(66, 22)
        Me.DB_WIDTH_FOOTER.TabIndex = 52
        Me.DB_WIDTH_FOOTER.Tag = "Item Rate"
        '
        'DB_Y_FOOTER
        '
        Me.DB_Y_FOOTER.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Y_FOOTER.Location = New System.Drawing.Point(72, 48)
        Me.DB_Y_FOOTER.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.DB_Y_FOOTER.Name = "DB_Y_FOOTER"
        Me.DB_Y_FOOTER.Size = New System.Drawing.Size(66, 22)
        Me.DB_Y_FOOTER.TabIndex = 51
        Me.DB_Y_FOOTER.Tag = "Item Rate"
        '
        'db_X_FOOTER
        '
        Me.db_X_FOOTER.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.db_X_FOOTER.Location = New System.Drawing.Point(72, 22)
        Me.db_X_FOOTER.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.db_X_FOOTER.Name = "db_X_FOOTER"
        Me.db_X_FOOTER.Size = New System.Drawing.Size(66, 22)
        Me.db_X_FOOTER.TabIndex = 50
        Me.db_X_FOOTER.Tag = "Item Rate"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 54)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Put logoFooter.jpg file at Application Folder"
        '
        'Cmd_Save_Logo_Footer
        '
        Me.Cmd_Save_Logo_Footer.Location = New System.Drawing.Point(42, 128)
        Me.Cmd_Save_Logo_Footer.Name = "Cmd_Save_Logo_Footer"
        Me.Cmd_Save_Logo_Footer.Size = New System.Drawing.Size(77, 37)
        Me.Cmd_Save_Logo_Footer.TabIndex = 8
        Me.Cmd_Save_Logo_Footer.Text = "Save "
        Me.Cmd_Save_Logo_Footer.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 18)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Height"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 18)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Width"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 18)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Y (Top)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 18)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "X (Left)"
        '
        'Cmd_MB_Copy_Format_From_Bill
        '
        Me.Cmd_MB_Copy_Format_From_Bill.BackColor = System.Drawing.Color.Yellow
        Me.Cmd_MB_Copy_Format_From_Bill.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Copy_Format_From_Bill.Location = New System.Drawing.Point(599, 78)
        Me.Cmd_MB_Copy_Format_From_Bill.Name = "Cmd_MB_Copy_Format_From_Bill"
        Me.Cmd_MB_Copy_Format_From_Bill.Size = New System.Drawing.Size(127, 94)
        Me.Cmd_MB_Copy_Format_From_Bill.TabIndex = 23
        Me.Cmd_MB_Copy_Format_From_Bill.Text = "Copy Format Style from Bill Design"
        Me.Cmd_MB_Copy_Format_From_Bill.UseVisualStyleBackColor = False
        '
        'Cmd_Print_Invoice_IMAGE
        '
        Me.Cmd_Print_Invoice_IMAGE.Location = New System.Drawing.Point(581, 4)
        Me.Cmd_Print_Invoice_IMAGE.Name = "Cmd_Print_Invoice_IMAGE"
        Me.Cmd_Print_Invoice_IMAGE.Size = New System.Drawing.Size(127, 37)
        Me.Cmd_Print_Invoice_IMAGE.TabIndex = 24
        Me.Cmd_Print_Invoice_IMAGE.Text = "PreView Invoice (IMAGE)"
        Me.Cmd_Print_Invoice_IMAGE.UseVisualStyleBackColor = True
        Me.Cmd_Print_Invoice_IMAGE.Visible = False
        '
        'Chk_KOT_No_Required
        '
        Me.Chk_KOT_No_Required.AutoSize = True
        Me.Chk_KOT_No_Required.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_KOT_No_Required.Location = New System.Drawing.Point(591, 440)
        Me.Chk_KOT_No_Required.Name = "Chk_KOT_No_Required"
        Me.Chk_KOT_No_Required.Size = New System.Drawing.Size(190, 22)
        Me.Chk_KOT_No_Required.TabIndex = 25
        Me.Chk_KOT_No_Required.Text = "KOT Number Required"
        Me.Chk_KOT_No_Required.UseVisualStyleBackColor = True
        '
        'Frm_Receipt_Printing_Design_TEMPLATE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(795, 578)
        Me.Controls.Add(Me.Chk_KOT_No_Required)
        Me.Controls.Add(Me.Cmd_Print_Invoice_IMAGE)
        Me.Controls.Add(Me.Cmd_MB_Copy_Format_From_Bill)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Cmd_MB_BarCodeSetting)
        Me.Controls.Add(Me.Chk_Amt_WO_TAX_For_In_Method)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Cmd_Sample_Data_Second_Language)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Grp_Footer)
        Me.Controls.Add(Me.Grp_Detail)
        Me.Controls.Add(Me.Cmd_Print_Invoice)
        Me.Controls.Add(Me.Cmd_Print_Preview)
        Me.Controls.Add(Me.Cmd_Save_Design)
        Me.Controls.Add(Me.Grp_Header)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "Frm_Receipt_Printing_Design_TEMPLATE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receipt Printing Design TEMPLATE"
        Me.Grp_Header.ResumeLayout(False)
        Me.Grp_Header.PerformLayout()
        Me.Grp_Detail.ResumeLayout(False)
        Me.Grp_Detail.PerformLayout()
        Me.Grp_Footer.ResumeLayout(False)
        Me.Grp_Footer.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DB_HEIGHT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_WIDTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_X, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DB_HEIGHT_FOOTER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_WIDTH_FOOTER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_Y_FOOTER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_X_FOOTER, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents TXT_TENDERED_AMT_VALUE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_TENDERED_AMT_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_RETURN_AMT_VALUE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_RETURN_AMT_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents TXT_CO_LINE5 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Cmd_MB_Save_Logo As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DB_HEIGHT As System.Windows.Forms.NumericUpDown
    Friend WithEvents DB_WIDTH As System.Windows.Forms.NumericUpDown
    Friend WithEvents DB_Y As System.Windows.Forms.NumericUpDown
    Friend WithEvents db_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cmd_Sample_Data_Second_Language As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Chk_LTOL_TAX As System.Windows.Forms.CheckBox
    Friend WithEvents TXT_VAT_VALUE_VALUE As System.Windows.Forms.TextBox
    Friend WithEvents TXT_VAT_VALUE_TEXT As System.Windows.Forms.TextBox
    Friend WithEvents Chk_Amt_WO_TAX_For_In_Method As System.Windows.Forms.CheckBox
    Friend WithEvents Cmd_MB_BarCodeSetting As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DB_HEIGHT_FOOTER As System.Windows.Forms.NumericUpDown
    Friend WithEvents DB_WIDTH_FOOTER As System.Windows.Forms.NumericUpDown
    Friend WithEvents DB_Y_FOOTER As System.Windows.Forms.NumericUpDown
    Friend WithEvents db_X_FOOTER As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Save_Logo_Footer As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Copy_Format_From_Bill As System.Windows.Forms.Button
    Friend WithEvents Cmd_Print_Invoice_IMAGE As System.Windows.Forms.Button
    Friend WithEvents Chk_KOT_No_Required As System.Windows.Forms.CheckBox
End Class
