<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Payment_Method_Master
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Payment_Method_Master))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Pnl_Grid = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cbo_Location = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Pnl_Entry_Data = New System.Windows.Forms.Panel()
        Me.Dt_Disc_To_Dt = New System.Windows.Forms.DateTimePicker()
        Me.Dt_Disc_From_Dt = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Txt_Disc_Remark = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Db_Fix_Disc_Per = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Lst_Allowed_Mode_To = New System.Windows.Forms.CheckedListBox()
        Me.lblOrder_By = New System.Windows.Forms.Label()
        Me.Db_Order_By = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Db_Conversion = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cbo_Type = New System.Windows.Forms.ComboBox()
        Me.Lst_Locations = New System.Windows.Forms.CheckedListBox()
        Me.Lbl_Locations = New System.Windows.Forms.Label()
        Me.Txt_Name_Of_Country = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cmd_OSK = New System.Windows.Forms.Button()
        Me.Txt_Code = New System.Windows.Forms.TextBox()
        Me.Cbo_Status = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_Name = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cmd_Cancel = New System.Windows.Forms.Button()
        Me.Cmd_Modify = New System.Windows.Forms.Button()
        Me.Cmd_Add = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Cmd_Delete = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.Pnl_Grid.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Entry_Data.SuspendLayout()
        CType(Me.Db_Fix_Disc_Per, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Order_By, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Conversion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Exit)
        Me.Panel2.Controls.Add(Me.Pnl_Grid)
        Me.Panel2.Controls.Add(Me.Cbo_Location)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(10, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(478, 183)
        Me.Panel2.TabIndex = 2
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.BackColor = System.Drawing.Color.LemonChiffon
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.ForeColor = System.Drawing.Color.Indigo
        Me.Cmd_Exit.Location = New System.Drawing.Point(331, 3)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(109, 29)
        Me.Cmd_Exit.TabIndex = 5
        Me.Cmd_Exit.Text = "E&xit"
        Me.Cmd_Exit.UseVisualStyleBackColor = False
        '
        'Pnl_Grid
        '
        Me.Pnl_Grid.Controls.Add(Me.fg1)
        Me.Pnl_Grid.Location = New System.Drawing.Point(8, 39)
        Me.Pnl_Grid.Name = "Pnl_Grid"
        Me.Pnl_Grid.Size = New System.Drawing.Size(466, 131)
        Me.Pnl_Grid.TabIndex = 4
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
        Me.fg1.Size = New System.Drawing.Size(466, 131)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 10
        '
        'Cbo_Location
        '
        Me.Cbo_Location.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Location.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Location.FormattingEnabled = True
        Me.Cbo_Location.Location = New System.Drawing.Point(87, 5)
        Me.Cbo_Location.Name = "Cbo_Location"
        Me.Cbo_Location.Size = New System.Drawing.Size(203, 27)
        Me.Cbo_Location.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Location"
        '
        'Pnl_Entry_Data
        '
        Me.Pnl_Entry_Data.Controls.Add(Me.Dt_Disc_To_Dt)
        Me.Pnl_Entry_Data.Controls.Add(Me.Dt_Disc_From_Dt)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label12)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label11)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Disc_Remark)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label10)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label9)
        Me.Pnl_Entry_Data.Controls.Add(Me.Db_Fix_Disc_Per)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label8)
        Me.Pnl_Entry_Data.Controls.Add(Me.Lst_Allowed_Mode_To)
        Me.Pnl_Entry_Data.Controls.Add(Me.lblOrder_By)
        Me.Pnl_Entry_Data.Controls.Add(Me.Db_Order_By)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label6)
        Me.Pnl_Entry_Data.Controls.Add(Me.Db_Conversion)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label3)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Type)
        Me.Pnl_Entry_Data.Controls.Add(Me.Lst_Locations)
        Me.Pnl_Entry_Data.Controls.Add(Me.Lbl_Locations)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Name_Of_Country)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label7)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cmd_OSK)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Code)
        Me.Pnl_Entry_Data.Controls.Add(Me.Cbo_Status)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label5)
        Me.Pnl_Entry_Data.Controls.Add(Me.Txt_Name)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label4)
        Me.Pnl_Entry_Data.Controls.Add(Me.Label2)
        Me.Pnl_Entry_Data.Location = New System.Drawing.Point(9, 197)
        Me.Pnl_Entry_Data.Name = "Pnl_Entry_Data"
        Me.Pnl_Entry_Data.Size = New System.Drawing.Size(672, 252)
        Me.Pnl_Entry_Data.TabIndex = 3
        '
        'Dt_Disc_To_Dt
        '
        Me.Dt_Disc_To_Dt.CustomFormat = "dd/MM/yyyy"
        Me.Dt_Disc_To_Dt.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_Disc_To_Dt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_Disc_To_Dt.Location = New System.Drawing.Point(463, 225)
        Me.Dt_Disc_To_Dt.Name = "Dt_Disc_To_Dt"
        Me.Dt_Disc_To_Dt.Size = New System.Drawing.Size(203, 26)
        Me.Dt_Disc_To_Dt.TabIndex = 31
        '
        'Dt_Disc_From_Dt
        '
        Me.Dt_Disc_From_Dt.CustomFormat = "dd/MM/yyyy"
        Me.Dt_Disc_From_Dt.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_Disc_From_Dt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_Disc_From_Dt.Location = New System.Drawing.Point(134, 222)
        Me.Dt_Disc_From_Dt.Name = "Dt_Disc_From_Dt"
        Me.Dt_Disc_From_Dt.Size = New System.Drawing.Size(207, 26)
        Me.Dt_Disc_From_Dt.TabIndex = 30
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(355, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Valid To"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 228)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(116, 16)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Valid From"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Disc_Remark
        '
        Me.Txt_Disc_Remark.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Disc_Remark.Location = New System.Drawing.Point(133, 198)
        Me.Txt_Disc_Remark.MaxLength = 30
        Me.Txt_Disc_Remark.Name = "Txt_Disc_Remark"
        Me.Txt_Disc_Remark.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Disc_Remark.TabIndex = 27
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 202)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 16)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Discount Caption"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(27, 180)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 16)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Fix Disc %"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Db_Fix_Disc_Per
        '
        Me.Db_Fix_Disc_Per.DecimalPlaces = 2
        Me.Db_Fix_Disc_Per.Location = New System.Drawing.Point(133, 176)
        Me.Db_Fix_Disc_Per.Name = "Db_Fix_Disc_Per"
        Me.Db_Fix_Disc_Per.Size = New System.Drawing.Size(120, 20)
        Me.Db_Fix_Disc_Per.TabIndex = 24
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(342, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 16)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Applicable To"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lst_Allowed_Mode_To
        '
        Me.Lst_Allowed_Mode_To.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lst_Allowed_Mode_To.FormattingEnabled = True
        Me.Lst_Allowed_Mode_To.Location = New System.Drawing.Point(461, 95)
        Me.Lst_Allowed_Mode_To.Name = "Lst_Allowed_Mode_To"
        Me.Lst_Allowed_Mode_To.Size = New System.Drawing.Size(207, 109)
        Me.Lst_Allowed_Mode_To.TabIndex = 22
        '
        'lblOrder_By
        '
        Me.lblOrder_By.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder_By.Location = New System.Drawing.Point(27, 102)
        Me.lblOrder_By.Name = "lblOrder_By"
        Me.lblOrder_By.Size = New System.Drawing.Size(99, 16)
        Me.lblOrder_By.TabIndex = 21
        Me.lblOrder_By.Text = "Order By"
        Me.lblOrder_By.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Db_Order_By
        '
        Me.Db_Order_By.Location = New System.Drawing.Point(133, 102)
        Me.Db_Order_By.Maximum = New Decimal(New Integer() {15000, 0, 0, 0})
        Me.Db_Order_By.Name = "Db_Order_By"
        Me.Db_Order_By.Size = New System.Drawing.Size(120, 20)
        Me.Db_Order_By.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(27, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(99, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Conversion"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Db_Conversion
        '
        Me.Db_Conversion.DecimalPlaces = 5
        Me.Db_Conversion.Location = New System.Drawing.Point(133, 78)
        Me.Db_Conversion.Name = "Db_Conversion"
        Me.Db_Conversion.Size = New System.Drawing.Size(120, 20)
        Me.Db_Conversion.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(27, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Type"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Type
        '
        Me.Cbo_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Type.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Type.FormattingEnabled = True
        Me.Cbo_Type.Location = New System.Drawing.Point(133, 52)
        Me.Cbo_Type.Name = "Cbo_Type"
        Me.Cbo_Type.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Type.TabIndex = 16
        '
        'Lst_Locations
        '
        Me.Lst_Locations.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lst_Locations.FormattingEnabled = True
        Me.Lst_Locations.Location = New System.Drawing.Point(462, 39)
        Me.Lst_Locations.Name = "Lst_Locations"
        Me.Lst_Locations.Size = New System.Drawing.Size(207, 46)
        Me.Lst_Locations.TabIndex = 15
        '
        'Lbl_Locations
        '
        Me.Lbl_Locations.AutoSize = True
        Me.Lbl_Locations.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Locations.Location = New System.Drawing.Point(461, 21)
        Me.Lbl_Locations.Name = "Lbl_Locations"
        Me.Lbl_Locations.Size = New System.Drawing.Size(69, 16)
        Me.Lbl_Locations.TabIndex = 14
        Me.Lbl_Locations.Text = "Locations"
        Me.Lbl_Locations.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Name_Of_Country
        '
        Me.Txt_Name_Of_Country.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Name_Of_Country.Location = New System.Drawing.Point(133, 28)
        Me.Txt_Name_Of_Country.MaxLength = 15
        Me.Txt_Name_Of_Country.Name = "Txt_Name_Of_Country"
        Me.Txt_Name_Of_Country.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Name_Of_Country.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(27, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Country Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_OSK
        '
        Me.Cmd_OSK.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_OSK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_OSK.Location = New System.Drawing.Point(358, 5)
        Me.Cmd_OSK.Name = "Cmd_OSK"
        Me.Cmd_OSK.Size = New System.Drawing.Size(50, 29)
        Me.Cmd_OSK.TabIndex = 8
        Me.Cmd_OSK.Text = "K/B"
        Me.Cmd_OSK.UseVisualStyleBackColor = False
        '
        'Txt_Code
        '
        Me.Txt_Code.Enabled = False
        Me.Txt_Code.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Code.Location = New System.Drawing.Point(133, 151)
        Me.Txt_Code.Name = "Txt_Code"
        Me.Txt_Code.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Code.TabIndex = 7
        '
        'Cbo_Status
        '
        Me.Cbo_Status.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Status.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Status.FormattingEnabled = True
        Me.Cbo_Status.Location = New System.Drawing.Point(133, 125)
        Me.Cbo_Status.Name = "Cbo_Status"
        Me.Cbo_Status.Size = New System.Drawing.Size(210, 23)
        Me.Cbo_Status.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(85, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Code"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Name
        '
        Me.Txt_Name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Name.Location = New System.Drawing.Point(133, 4)
        Me.Txt_Name.MaxLength = 32367
        Me.Txt_Name.Name = "Txt_Name"
        Me.Txt_Name.Size = New System.Drawing.Size(210, 22)
        Me.Txt_Name.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(79, 129)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Status"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(39, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Cancel)
        Me.Panel1.Controls.Add(Me.Cmd_Modify)
        Me.Panel1.Controls.Add(Me.Cmd_Add)
        Me.Panel1.Controls.Add(Me.Cmd_Save)
        Me.Panel1.Controls.Add(Me.Cmd_Delete)
        Me.Panel1.Location = New System.Drawing.Point(10, 459)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(478, 45)
        Me.Panel1.TabIndex = 4
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Cancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Cancel.Location = New System.Drawing.Point(386, 10)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Cancel.TabIndex = 10
        Me.Cmd_Cancel.Text = "Cancel"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_Modify
        '
        Me.Cmd_Modify.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Modify.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Modify.Location = New System.Drawing.Point(100, 10)
        Me.Cmd_Modify.Name = "Cmd_Modify"
        Me.Cmd_Modify.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Modify.TabIndex = 9
        Me.Cmd_Modify.Text = "Modify"
        Me.Cmd_Modify.UseVisualStyleBackColor = False
        '
        'Cmd_Add
        '
        Me.Cmd_Add.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Add.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Add.Location = New System.Drawing.Point(3, 10)
        Me.Cmd_Add.Name = "Cmd_Add"
        Me.Cmd_Add.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Add.TabIndex = 8
        Me.Cmd_Add.Text = "New"
        Me.Cmd_Add.UseVisualStyleBackColor = False
        '
        'Cmd_Save
        '
        Me.Cmd_Save.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(290, 10)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Save.TabIndex = 7
        Me.Cmd_Save.Text = "&Save"
        Me.Cmd_Save.UseVisualStyleBackColor = False
        '
        'Cmd_Delete
        '
        Me.Cmd_Delete.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_Delete.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Delete.Location = New System.Drawing.Point(195, 10)
        Me.Cmd_Delete.Name = "Cmd_Delete"
        Me.Cmd_Delete.Size = New System.Drawing.Size(87, 31)
        Me.Cmd_Delete.TabIndex = 6
        Me.Cmd_Delete.Text = "&Delete"
        Me.Cmd_Delete.UseVisualStyleBackColor = False
        '
        'Frm_Payment_Method_Master
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(701, 511)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl_Entry_Data)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "Frm_Payment_Method_Master"
        Me.Text = "Payment Method Master"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Pnl_Grid.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Entry_Data.ResumeLayout(False)
        Me.Pnl_Entry_Data.PerformLayout()
        CType(Me.Db_Fix_Disc_Per, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Order_By, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Conversion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Pnl_Grid As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cbo_Location As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Pnl_Entry_Data As System.Windows.Forms.Panel
    Friend WithEvents Lst_Locations As System.Windows.Forms.CheckedListBox
    Friend WithEvents Lbl_Locations As System.Windows.Forms.Label
    Friend WithEvents Txt_Name_Of_Country As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Cmd_OSK As System.Windows.Forms.Button
    Friend WithEvents Txt_Code As System.Windows.Forms.TextBox
    Friend WithEvents Cbo_Status As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Cancel As System.Windows.Forms.Button
    Friend WithEvents Cmd_Modify As System.Windows.Forms.Button
    Friend WithEvents Cmd_Add As System.Windows.Forms.Button
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Cmd_Delete As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Lst_Allowed_Mode_To As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblOrder_By As System.Windows.Forms.Label
    Friend WithEvents Db_Order_By As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Db_Conversion As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Disc_Remark As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Db_Fix_Disc_Per As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Dt_Disc_To_Dt As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_Disc_From_Dt As System.Windows.Forms.DateTimePicker

End Class
