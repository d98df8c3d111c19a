Partial Class Frm_Customer_Master
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Customer_Master))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Issue_Card = New System.Windows.Forms.Button()
        Me.db_Fix_Per_Discount = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Generate_Bill = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Picture = New System.Windows.Forms.Button()
        Me.Cmd_MB_Import_Data = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Link_Add_Address = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cbo_Zone_Master = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cmd_Additional_Address = New System.Windows.Forms.Button()
        Me.lbl_TRN = New System.Windows.Forms.Label()
        Me.TXT_TRN = New System.Windows.Forms.TextBox()
        Me.Cmd_Addl5 = New System.Windows.Forms.Button()
        Me.Cmd_Addl4 = New System.Windows.Forms.Button()
        Me.Cmd_Addl3 = New System.Windows.Forms.Button()
        Me.Cmd_Addl2 = New System.Windows.Forms.Button()
        Me.Cmd_Addl1 = New System.Windows.Forms.Button()
        Me.Chk_Status = New System.Windows.Forms.CheckBox()
        Me.Cmd_MB_Book_Appointment = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cbo_Caller_Type = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Grp_Bill_History = New System.Windows.Forms.GroupBox()
        Me.Cmd_MB_Bill_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Fg_Bill_Hisotry = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cmd_MB_Birth_Day = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Dt_Birth_Day = New System.Windows.Forms.DateTimePicker()
        Me.Grp_Call_History = New System.Windows.Forms.GroupBox()
        Me.Fg_Caller_Hisotry = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Hide = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Txt_Country = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Txt_City = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Txt_Notes = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Txt_Nationality = New System.Windows.Forms.TextBox()
        Me.Txt_Addl5 = New System.Windows.Forms.TextBox()
        Me.Txt_Addl4 = New System.Windows.Forms.TextBox()
        Me.Txt_Addl3 = New System.Windows.Forms.TextBox()
        Me.Txt_Addl2 = New System.Windows.Forms.TextBox()
        Me.Cbo_Gender = New System.Windows.Forms.ComboBox()
        Me.Txt_Addl1 = New System.Windows.Forms.TextBox()
        Me.Txt_Lname = New System.Windows.Forms.TextBox()
        Me.Txt_Mname = New System.Windows.Forms.TextBox()
        Me.Txt_Fname = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbl_Addl5 = New System.Windows.Forms.Label()
        Me.lbl_Addl4 = New System.Windows.Forms.Label()
        Me.lbl_Addl3 = New System.Windows.Forms.Label()
        Me.lbl_Addl2 = New System.Windows.Forms.Label()
        Me.lbl_Addl1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cbo_Type = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Txt_CallerID_Number = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Txt_CallerID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Pnl_kyeboard = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Call_Key_Board = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.db_Fix_Per_Discount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_Bill_History.SuspendLayout()
        CType(Me.Fg_Bill_Hisotry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_Call_History.SuspendLayout()
        CType(Me.Fg_Caller_Hisotry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Pnl_kyeboard.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Btn_Issue_Card)
        Me.Panel1.Controls.Add(Me.db_Fix_Per_Discount)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Generate_Bill)
        Me.Panel1.Controls.Add(Me.Cmd_Picture)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Import_Data)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Link_Add_Address)
        Me.Panel1.Controls.Add(Me.Cbo_Zone_Master)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Cmd_Additional_Address)
        Me.Panel1.Controls.Add(Me.lbl_TRN)
        Me.Panel1.Controls.Add(Me.TXT_TRN)
        Me.Panel1.Controls.Add(Me.Cmd_Addl5)
        Me.Panel1.Controls.Add(Me.Cmd_Addl4)
        Me.Panel1.Controls.Add(Me.Cmd_Addl3)
        Me.Panel1.Controls.Add(Me.Cmd_Addl2)
        Me.Panel1.Controls.Add(Me.Cmd_Addl1)
        Me.Panel1.Controls.Add(Me.Chk_Status)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Book_Appointment)
        Me.Panel1.Controls.Add(Me.Cbo_Caller_Type)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Grp_Bill_History)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Birth_Day)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Dt_Birth_Day)
        Me.Panel1.Controls.Add(Me.Grp_Call_History)
        Me.Panel1.Controls.Add(Me.Txt_EmailID)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Hide)
        Me.Panel1.Controls.Add(Me.Txt_Country)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Txt_City)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Txt_Notes)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Save)
        Me.Panel1.Controls.Add(Me.Txt_Nationality)
        Me.Panel1.Controls.Add(Me.Txt_Addl5)
        Me.Panel1.Controls.Add(Me.Txt_Addl4)
        Me.Panel1.Controls.Add(Me.Txt_Addl3)
        Me.Panel1.Controls.Add(Me.Txt_Addl2)
        Me.Panel1.Controls.Add(Me.Cbo_Gender)
        Me.Panel1.Controls.Add(Me.Txt_Addl1)
        Me.Panel1.Controls.Add(Me.Txt_Lname)
        Me.Panel1.Controls.Add(Me.Txt_Mname)
        Me.Panel1.Controls.Add(Me.Txt_Fname)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.lbl_Addl5)
        Me.Panel1.Controls.Add(Me.lbl_Addl4)
        Me.Panel1.Controls.Add(Me.lbl_Addl3)
        Me.Panel1.Controls.Add(Me.lbl_Addl2)
        Me.Panel1.Controls.Add(Me.lbl_Addl1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Cbo_Type)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(2, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(776, 470)
        Me.Panel1.TabIndex = 0
        '
        'Btn_Issue_Card
        '
        Me.Btn_Issue_Card.BackColor = System.Drawing.Color.GreenYellow
        Me.Btn_Issue_Card.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Issue_Card.Location = New System.Drawing.Point(464, 398)
        Me.Btn_Issue_Card.Name = "Btn_Issue_Card"
        Me.Btn_Issue_Card.Size = New System.Drawing.Size(141, 32)
        Me.Btn_Issue_Card.TabIndex = 68
        Me.Btn_Issue_Card.Text = "Issue Card"
        Me.Btn_Issue_Card.UseVisualStyleBackColor = False
        '
        'db_Fix_Per_Discount
        '
        Me.db_Fix_Per_Discount.Location = New System.Drawing.Point(298, 382)
        Me.db_Fix_Per_Discount.Name = "db_Fix_Per_Discount"
        Me.db_Fix_Per_Discount.Size = New System.Drawing.Size(44, 20)
        Me.db_Fix_Per_Discount.TabIndex = 67
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(232, 386)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 15)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Fix% Disc."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_MB_Generate_Bill
        '
        Me.Cmd_MB_Generate_Bill.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Generate_Bill.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Generate_Bill.BaseColor = System.Drawing.Color.Yellow
        Me.Cmd_MB_Generate_Bill.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Generate_Bill.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Generate_Bill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Generate_Bill.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Generate_Bill.ForeColor = System.Drawing.Color.Black
        Me.Cmd_MB_Generate_Bill.GlowingingSpeed = 50
        Me.Cmd_MB_Generate_Bill.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Generate_Bill.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Generate_Bill.Location = New System.Drawing.Point(628, 393)
        Me.Cmd_MB_Generate_Bill.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Generate_Bill.Name = "Cmd_MB_Generate_Bill"
        Me.Cmd_MB_Generate_Bill.OnColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_Generate_Bill.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_Generate_Bill.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Generate_Bill.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Generate_Bill.Radius = 30
        Me.Cmd_MB_Generate_Bill.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Generate_Bill.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Generate_Bill.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Generate_Bill.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Generate_Bill.TabIndex = 65
        Me.Cmd_MB_Generate_Bill.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Generate_Bill.Text = "Generate Bill"
        Me.Cmd_MB_Generate_Bill.UseVisualStyleBackColor = True
        '
        'Cmd_Picture
        '
        Me.Cmd_Picture.BackColor = System.Drawing.Color.GreenYellow
        Me.Cmd_Picture.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Picture.Location = New System.Drawing.Point(351, 398)
        Me.Cmd_Picture.Name = "Cmd_Picture"
        Me.Cmd_Picture.Size = New System.Drawing.Size(93, 32)
        Me.Cmd_Picture.TabIndex = 64
        Me.Cmd_Picture.Text = "Photo"
        Me.Cmd_Picture.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Import_Data
        '
        Me.Cmd_MB_Import_Data.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Import_Data.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Import_Data.BaseColor = System.Drawing.Color.Magenta
        Me.Cmd_MB_Import_Data.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Import_Data.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Import_Data.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Import_Data.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Import_Data.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Import_Data.GlowingingSpeed = 50
        Me.Cmd_MB_Import_Data.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Import_Data.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Import_Data.Location = New System.Drawing.Point(310, 431)
        Me.Cmd_MB_Import_Data.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Import_Data.Name = "Cmd_MB_Import_Data"
        Me.Cmd_MB_Import_Data.OnColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_Import_Data.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_Import_Data.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Import_Data.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Import_Data.Radius = 30
        Me.Cmd_MB_Import_Data.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Import_Data.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Import_Data.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Import_Data.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Import_Data.TabIndex = 63
        Me.Cmd_MB_Import_Data.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Import_Data.Text = "Import Customer"
        Me.Cmd_MB_Import_Data.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Link_Add_Address
        '
        Me.Cmd_MB_Link_Add_Address.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Link_Add_Address.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Link_Add_Address.BaseColor = System.Drawing.Color.OliveDrab
        Me.Cmd_MB_Link_Add_Address.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_MB_Link_Add_Address.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Link_Add_Address.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Link_Add_Address.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Link_Add_Address.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Link_Add_Address.GlowingingSpeed = 50
        Me.Cmd_MB_Link_Add_Address.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Link_Add_Address.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Link_Add_Address.Location = New System.Drawing.Point(293, 333)
        Me.Cmd_MB_Link_Add_Address.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Link_Add_Address.Name = "Cmd_MB_Link_Add_Address"
        Me.Cmd_MB_Link_Add_Address.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Link_Add_Address.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Link_Add_Address.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Link_Add_Address.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Link_Add_Address.Radius = 2
        Me.Cmd_MB_Link_Add_Address.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Link_Add_Address.Size = New System.Drawing.Size(51, 24)
        Me.Cmd_MB_Link_Add_Address.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Link_Add_Address.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Link_Add_Address.TabIndex = 62
        Me.Cmd_MB_Link_Add_Address.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Link_Add_Address.Text = "."
        Me.Cmd_MB_Link_Add_Address.UseVisualStyleBackColor = True
        '
        'Cbo_Zone_Master
        '
        Me.Cbo_Zone_Master.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Zone_Master.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Zone_Master.FormattingEnabled = True
        Me.Cbo_Zone_Master.Location = New System.Drawing.Point(202, 356)
        Me.Cbo_Zone_Master.Name = "Cbo_Zone_Master"
        Me.Cbo_Zone_Master.Size = New System.Drawing.Size(141, 24)
        Me.Cbo_Zone_Master.TabIndex = 61
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(248, 337)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 15)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "ZONE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cmd_Additional_Address
        '
        Me.Cmd_Additional_Address.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Additional_Address.Location = New System.Drawing.Point(245, 99)
        Me.Cmd_Additional_Address.Name = "Cmd_Additional_Address"
        Me.Cmd_Additional_Address.Size = New System.Drawing.Size(100, 22)
        Me.Cmd_Additional_Address.TabIndex = 59
        Me.Cmd_Additional_Address.Text = "Add Address"
        Me.Cmd_Additional_Address.UseVisualStyleBackColor = True
        '
        'lbl_TRN
        '
        Me.lbl_TRN.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TRN.Location = New System.Drawing.Point(24, 386)
        Me.lbl_TRN.Name = "lbl_TRN"
        Me.lbl_TRN.Size = New System.Drawing.Size(69, 15)
        Me.lbl_TRN.TabIndex = 58
        Me.lbl_TRN.Text = "TRN/GST"
        Me.lbl_TRN.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TXT_TRN
        '
        Me.TXT_TRN.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_TRN.Location = New System.Drawing.Point(99, 381)
        Me.TXT_TRN.MaxLength = 15
        Me.TXT_TRN.Name = "TXT_TRN"
        Me.TXT_TRN.Size = New System.Drawing.Size(132, 22)
        Me.TXT_TRN.TabIndex = 57
        Me.TXT_TRN.Tag = "Nationality"
        '
        'Cmd_Addl5
        '
        Me.Cmd_Addl5.Location = New System.Drawing.Point(321, 237)
        Me.Cmd_Addl5.Name = "Cmd_Addl5"
        Me.Cmd_Addl5.Size = New System.Drawing.Size(24, 22)
        Me.Cmd_Addl5.TabIndex = 56
        Me.Cmd_Addl5.Text = "."
        Me.Cmd_Addl5.UseVisualStyleBackColor = True
        '
        'Cmd_Addl4
        '
        Me.Cmd_Addl4.Location = New System.Drawing.Point(321, 215)
        Me.Cmd_Addl4.Name = "Cmd_Addl4"
        Me.Cmd_Addl4.Size = New System.Drawing.Size(24, 22)
        Me.Cmd_Addl4.TabIndex = 55
        Me.Cmd_Addl4.Text = "."
        Me.Cmd_Addl4.UseVisualStyleBackColor = True
        '
        'Cmd_Addl3
        '
        Me.Cmd_Addl3.Location = New System.Drawing.Point(321, 192)
        Me.Cmd_Addl3.Name = "Cmd_Addl3"
        Me.Cmd_Addl3.Size = New System.Drawing.Size(24, 22)
        Me.Cmd_Addl3.TabIndex = 54
        Me.Cmd_Addl3.Text = "."
        Me.Cmd_Addl3.UseVisualStyleBackColor = True
        '
        'Cmd_Addl2
        '
        Me.Cmd_Addl2.Location = New System.Drawing.Point(321, 169)
        Me.Cmd_Addl2.Name = "Cmd_Addl2"
        Me.Cmd_Addl2.Size = New System.Drawing.Size(24, 22)
        Me.Cmd_Addl2.TabIndex = 53
        Me.Cmd_Addl2.Text = "."
        Me.Cmd_Addl2.UseVisualStyleBackColor = True
        '
        'Cmd_Addl1
        '
        Me.Cmd_Addl1.Location = New System.Drawing.Point(321, 146)
        Me.Cmd_Addl1.Name = "Cmd_Addl1"
        Me.Cmd_Addl1.Size = New System.Drawing.Size(24, 22)
        Me.Cmd_Addl1.TabIndex = 52
        Me.Cmd_Addl1.Text = "."
        Me.Cmd_Addl1.UseVisualStyleBackColor = True
        '
        'Chk_Status
        '
        Me.Chk_Status.AutoSize = True
        Me.Chk_Status.BackColor = System.Drawing.Color.Black
        Me.Chk_Status.Checked = True
        Me.Chk_Status.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Status.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Status.ForeColor = System.Drawing.Color.White
        Me.Chk_Status.Location = New System.Drawing.Point(240, 5)
        Me.Chk_Status.Name = "Chk_Status"
        Me.Chk_Status.Size = New System.Drawing.Size(75, 23)
        Me.Chk_Status.TabIndex = 51
        Me.Chk_Status.Text = "Active"
        Me.Chk_Status.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Book_Appointment
        '
        Me.Cmd_MB_Book_Appointment.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Book_Appointment.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Book_Appointment.BaseColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_Book_Appointment.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_Book_Appointment.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Book_Appointment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Book_Appointment.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Book_Appointment.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Book_Appointment.GlowingingSpeed = 50
        Me.Cmd_MB_Book_Appointment.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Book_Appointment.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Book_Appointment.Location = New System.Drawing.Point(156, 430)
        Me.Cmd_MB_Book_Appointment.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Book_Appointment.Name = "Cmd_MB_Book_Appointment"
        Me.Cmd_MB_Book_Appointment.OnColor = System.Drawing.Color.DarkBlue
        Me.Cmd_MB_Book_Appointment.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Cmd_MB_Book_Appointment.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Book_Appointment.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Book_Appointment.Radius = 30
        Me.Cmd_MB_Book_Appointment.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Book_Appointment.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Book_Appointment.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Book_Appointment.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Book_Appointment.TabIndex = 50
        Me.Cmd_MB_Book_Appointment.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Book_Appointment.Text = "Book Appointment"
        Me.Cmd_MB_Book_Appointment.UseVisualStyleBackColor = True
        '
        'Cbo_Caller_Type
        '
        Me.Cbo_Caller_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Caller_Type.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Caller_Type.FormattingEnabled = True
        Me.Cbo_Caller_Type.Location = New System.Drawing.Point(99, 356)
        Me.Cbo_Caller_Type.Name = "Cbo_Caller_Type"
        Me.Cbo_Caller_Type.Size = New System.Drawing.Size(100, 24)
        Me.Cbo_Caller_Type.TabIndex = 49
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(0, 361)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 15)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "Type"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Grp_Bill_History
        '
        Me.Grp_Bill_History.Controls.Add(Me.Cmd_MB_Bill_Detail)
        Me.Grp_Bill_History.Controls.Add(Me.Fg_Bill_Hisotry)
        Me.Grp_Bill_History.Location = New System.Drawing.Point(352, 210)
        Me.Grp_Bill_History.Name = "Grp_Bill_History"
        Me.Grp_Bill_History.Size = New System.Drawing.Size(415, 181)
        Me.Grp_Bill_History.TabIndex = 45
        Me.Grp_Bill_History.TabStop = False
        Me.Grp_Bill_History.Text = " Bill History Data  "
        '
        'Cmd_MB_Bill_Detail
        '
        Me.Cmd_MB_Bill_Detail.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Bill_Detail.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Detail.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Bill_Detail.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Detail.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Detail.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Bill_Detail.GlowingingSpeed = 50
        Me.Cmd_MB_Bill_Detail.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Bill_Detail.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Detail.Location = New System.Drawing.Point(375, 11)
        Me.Cmd_MB_Bill_Detail.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Detail.Name = "Cmd_MB_Bill_Detail"
        Me.Cmd_MB_Bill_Detail.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Detail.Radius = 30
        Me.Cmd_MB_Bill_Detail.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Bill_Detail.Size = New System.Drawing.Size(31, 169)
        Me.Cmd_MB_Bill_Detail.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Bill_Detail.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Bill_Detail.TabIndex = 42
        Me.Cmd_MB_Bill_Detail.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Bill_Detail.Text = "."
        Me.Cmd_MB_Bill_Detail.UseVisualStyleBackColor = True
        '
        'Fg_Bill_Hisotry
        '
        Me.Fg_Bill_Hisotry.ColumnInfo = resources.GetString("Fg_Bill_Hisotry.ColumnInfo")
        Me.Fg_Bill_Hisotry.ExtendLastCol = True
        Me.Fg_Bill_Hisotry.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Fg_Bill_Hisotry.Location = New System.Drawing.Point(3, 16)
        Me.Fg_Bill_Hisotry.Name = "Fg_Bill_Hisotry"
        Me.Fg_Bill_Hisotry.Rows.Count = 10
        Me.Fg_Bill_Hisotry.Rows.DefaultSize = 17
        Me.Fg_Bill_Hisotry.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.Fg_Bill_Hisotry.Size = New System.Drawing.Size(367, 153)
        Me.Fg_Bill_Hisotry.StyleInfo = resources.GetString("Fg_Bill_Hisotry.StyleInfo")
        Me.Fg_Bill_Hisotry.TabIndex = 8
        '
        'Cmd_MB_Birth_Day
        '
        Me.Cmd_MB_Birth_Day.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Birth_Day.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Birth_Day.BaseColor = System.Drawing.Color.OliveDrab
        Me.Cmd_MB_Birth_Day.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_MB_Birth_Day.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Birth_Day.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Birth_Day.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Birth_Day.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Birth_Day.GlowingingSpeed = 50
        Me.Cmd_MB_Birth_Day.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Birth_Day.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Birth_Day.Location = New System.Drawing.Point(305, 261)
        Me.Cmd_MB_Birth_Day.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Birth_Day.Name = "Cmd_MB_Birth_Day"
        Me.Cmd_MB_Birth_Day.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Birth_Day.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Birth_Day.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Birth_Day.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Birth_Day.Radius = 2
        Me.Cmd_MB_Birth_Day.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Birth_Day.Size = New System.Drawing.Size(39, 24)
        Me.Cmd_MB_Birth_Day.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Birth_Day.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Birth_Day.TabIndex = 47
        Me.Cmd_MB_Birth_Day.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Birth_Day.Text = "."
        Me.Cmd_MB_Birth_Day.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(35, 266)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 15)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "Birth Day"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Dt_Birth_Day
        '
        Me.Dt_Birth_Day.CustomFormat = "dd-MMMM"
        Me.Dt_Birth_Day.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_Birth_Day.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_Birth_Day.Location = New System.Drawing.Point(99, 261)
        Me.Dt_Birth_Day.Name = "Dt_Birth_Day"
        Me.Dt_Birth_Day.Size = New System.Drawing.Size(203, 25)
        Me.Dt_Birth_Day.TabIndex = 45
        '
        'Grp_Call_History
        '
        Me.Grp_Call_History.Controls.Add(Me.Fg_Caller_Hisotry)
        Me.Grp_Call_History.Location = New System.Drawing.Point(350, 5)
        Me.Grp_Call_History.Name = "Grp_Call_History"
        Me.Grp_Call_History.Size = New System.Drawing.Size(415, 210)
        Me.Grp_Call_History.TabIndex = 44
        Me.Grp_Call_History.TabStop = False
        Me.Grp_Call_History.Text = " Caller History Data "
        '
        'Fg_Caller_Hisotry
        '
        Me.Fg_Caller_Hisotry.ColumnInfo = resources.GetString("Fg_Caller_Hisotry.ColumnInfo")
        Me.Fg_Caller_Hisotry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Fg_Caller_Hisotry.ExtendLastCol = True
        Me.Fg_Caller_Hisotry.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Fg_Caller_Hisotry.Location = New System.Drawing.Point(3, 16)
        Me.Fg_Caller_Hisotry.Name = "Fg_Caller_Hisotry"
        Me.Fg_Caller_Hisotry.Rows.Count = 10
        Me.Fg_Caller_Hisotry.Rows.DefaultSize = 17
        Me.Fg_Caller_Hisotry.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.Fg_Caller_Hisotry.Size = New System.Drawing.Size(409, 191)
        Me.Fg_Caller_Hisotry.StyleInfo = resources.GetString("Fg_Caller_Hisotry.StyleInfo")
        Me.Fg_Caller_Hisotry.TabIndex = 8
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_EmailID.Location = New System.Drawing.Point(99, 123)
        Me.Txt_EmailID.MaxLength = 75
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Size = New System.Drawing.Size(245, 22)
        Me.Txt_EmailID.TabIndex = 43
        Me.Txt_EmailID.Tag = "Email ID"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(41, 127)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 15)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Email ID"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_MB_Hide
        '
        Me.Cmd_MB_Hide.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Hide.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Hide.BaseColor = System.Drawing.Color.OliveDrab
        Me.Cmd_MB_Hide.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_MB_Hide.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Hide.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Hide.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Hide.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Hide.GlowingingSpeed = 50
        Me.Cmd_MB_Hide.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Hide.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Hide.Location = New System.Drawing.Point(464, 430)
        Me.Cmd_MB_Hide.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Hide.Name = "Cmd_MB_Hide"
        Me.Cmd_MB_Hide.OnColor = System.Drawing.Color.OliveDrab
        Me.Cmd_MB_Hide.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_MB_Hide.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Hide.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Hide.Radius = 30
        Me.Cmd_MB_Hide.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Hide.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Hide.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Hide.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Hide.TabIndex = 41
        Me.Cmd_MB_Hide.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Hide.Text = "Hide"
        Me.Cmd_MB_Hide.UseVisualStyleBackColor = True
        '
        'Txt_Country
        '
        Me.Txt_Country.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Country.Location = New System.Drawing.Point(99, 310)
        Me.Txt_Country.MaxLength = 75
        Me.Txt_Country.Name = "Txt_Country"
        Me.Txt_Country.Size = New System.Drawing.Size(245, 22)
        Me.Txt_Country.TabIndex = 40
        Me.Txt_Country.Tag = "Country"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(42, 313)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 15)
        Me.Label16.TabIndex = 39
        Me.Label16.Text = "Country"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_City
        '
        Me.Txt_City.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_City.Location = New System.Drawing.Point(99, 287)
        Me.Txt_City.MaxLength = 75
        Me.Txt_City.Name = "Txt_City"
        Me.Txt_City.Size = New System.Drawing.Size(245, 22)
        Me.Txt_City.TabIndex = 38
        Me.Txt_City.Tag = "City"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(65, 290)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 15)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "City"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Notes
        '
        Me.Txt_Notes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Notes.Location = New System.Drawing.Point(99, 404)
        Me.Txt_Notes.MaxLength = 200
        Me.Txt_Notes.Multiline = True
        Me.Txt_Notes.Name = "Txt_Notes"
        Me.Txt_Notes.Size = New System.Drawing.Size(243, 22)
        Me.Txt_Notes.TabIndex = 36
        Me.Txt_Notes.Text = "Notes"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(53, 408)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 15)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "Notes"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Red
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(618, 430)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Red
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Exit.TabIndex = 34
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Save
        '
        Me.Cmd_MB_Save.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Save.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Save.BaseColor = System.Drawing.Color.OliveDrab
        Me.Cmd_MB_Save.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_MB_Save.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Save.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Save.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Save.GlowingingSpeed = 50
        Me.Cmd_MB_Save.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Save.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Save.Location = New System.Drawing.Point(2, 430)
        Me.Cmd_MB_Save.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Save.Name = "Cmd_MB_Save"
        Me.Cmd_MB_Save.OnColor = System.Drawing.Color.OliveDrab
        Me.Cmd_MB_Save.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cmd_MB_Save.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Save.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Save.Radius = 30
        Me.Cmd_MB_Save.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Save.Size = New System.Drawing.Size(142, 33)
        Me.Cmd_MB_Save.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Save.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Save.TabIndex = 33
        Me.Cmd_MB_Save.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Save.Text = "Apply"
        Me.Cmd_MB_Save.UseVisualStyleBackColor = True
        '
        'Txt_Nationality
        '
        Me.Txt_Nationality.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Nationality.Location = New System.Drawing.Point(99, 333)
        Me.Txt_Nationality.MaxLength = 75
        Me.Txt_Nationality.Name = "Txt_Nationality"
        Me.Txt_Nationality.Size = New System.Drawing.Size(145, 22)
        Me.Txt_Nationality.TabIndex = 22
        Me.Txt_Nationality.Tag = "Nationality"
        '
        'Txt_Addl5
        '
        Me.Txt_Addl5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Addl5.Location = New System.Drawing.Point(99, 238)
        Me.Txt_Addl5.MaxLength = 75
        Me.Txt_Addl5.Name = "Txt_Addl5"
        Me.Txt_Addl5.Size = New System.Drawing.Size(222, 22)
        Me.Txt_Addl5.TabIndex = 21
        Me.Txt_Addl5.Tag = "Address Line5"
        '
        'Txt_Addl4
        '
        Me.Txt_Addl4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Addl4.Location = New System.Drawing.Point(99, 215)
        Me.Txt_Addl4.MaxLength = 75
        Me.Txt_Addl4.Name = "Txt_Addl4"
        Me.Txt_Addl4.Size = New System.Drawing.Size(222, 22)
        Me.Txt_Addl4.TabIndex = 20
        Me.Txt_Addl4.Tag = "Address Line4"
        '
        'Txt_Addl3
        '
        Me.Txt_Addl3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Addl3.Location = New System.Drawing.Point(99, 192)
        Me.Txt_Addl3.MaxLength = 75
        Me.Txt_Addl3.Name = "Txt_Addl3"
        Me.Txt_Addl3.Size = New System.Drawing.Size(222, 22)
        Me.Txt_Addl3.TabIndex = 19
        Me.Txt_Addl3.Tag = "Address Line3"
        '
        'Txt_Addl2
        '
        Me.Txt_Addl2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Addl2.Location = New System.Drawing.Point(99, 169)
        Me.Txt_Addl2.MaxLength = 75
        Me.Txt_Addl2.Name = "Txt_Addl2"
        Me.Txt_Addl2.Size = New System.Drawing.Size(222, 22)
        Me.Txt_Addl2.TabIndex = 18
        Me.Txt_Addl2.Tag = "Address Line2"
        '
        'Cbo_Gender
        '
        Me.Cbo_Gender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Gender.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Gender.FormattingEnabled = True
        Me.Cbo_Gender.Location = New System.Drawing.Point(99, 98)
        Me.Cbo_Gender.Name = "Cbo_Gender"
        Me.Cbo_Gender.Size = New System.Drawing.Size(145, 24)
        Me.Cbo_Gender.TabIndex = 17
        '
        'Txt_Addl1
        '
        Me.Txt_Addl1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Addl1.Location = New System.Drawing.Point(99, 146)
        Me.Txt_Addl1.MaxLength = 75
        Me.Txt_Addl1.Name = "Txt_Addl1"
        Me.Txt_Addl1.Size = New System.Drawing.Size(222, 22)
        Me.Txt_Addl1.TabIndex = 16
        Me.Txt_Addl1.Tag = "Address Line1"
        '
        'Txt_Lname
        '
        Me.Txt_Lname.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Lname.Location = New System.Drawing.Point(99, 75)
        Me.Txt_Lname.MaxLength = 75
        Me.Txt_Lname.Name = "Txt_Lname"
        Me.Txt_Lname.Size = New System.Drawing.Size(245, 22)
        Me.Txt_Lname.TabIndex = 14
        Me.Txt_Lname.Tag = "Last Name"
        '
        'Txt_Mname
        '
        Me.Txt_Mname.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Mname.Location = New System.Drawing.Point(99, 52)
        Me.Txt_Mname.MaxLength = 75
        Me.Txt_Mname.Name = "Txt_Mname"
        Me.Txt_Mname.Size = New System.Drawing.Size(245, 22)
        Me.Txt_Mname.TabIndex = 13
        Me.Txt_Mname.Tag = "Middle Name"
        '
        'Txt_Fname
        '
        Me.Txt_Fname.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Fname.Location = New System.Drawing.Point(99, 29)
        Me.Txt_Fname.MaxLength = 75
        Me.Txt_Fname.Name = "Txt_Fname"
        Me.Txt_Fname.Size = New System.Drawing.Size(245, 22)
        Me.Txt_Fname.TabIndex = 12
        Me.Txt_Fname.Tag = "First Name"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(45, 104)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 15)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Gender"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(25, 79)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 15)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Last Name"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 15)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Middle Name"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(27, 337)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 15)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Nationality"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Addl5
        '
        Me.lbl_Addl5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl5.Location = New System.Drawing.Point(4, 244)
        Me.lbl_Addl5.Name = "lbl_Addl5"
        Me.lbl_Addl5.Size = New System.Drawing.Size(92, 15)
        Me.lbl_Addl5.TabIndex = 7
        Me.lbl_Addl5.Text = "Address Line5"
        Me.lbl_Addl5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Addl4
        '
        Me.lbl_Addl4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl4.Location = New System.Drawing.Point(4, 222)
        Me.lbl_Addl4.Name = "lbl_Addl4"
        Me.lbl_Addl4.Size = New System.Drawing.Size(92, 15)
        Me.lbl_Addl4.TabIndex = 6
        Me.lbl_Addl4.Text = "Address Line4"
        Me.lbl_Addl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Addl3
        '
        Me.lbl_Addl3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl3.Location = New System.Drawing.Point(1, 198)
        Me.lbl_Addl3.Name = "lbl_Addl3"
        Me.lbl_Addl3.Size = New System.Drawing.Size(95, 15)
        Me.lbl_Addl3.TabIndex = 5
        Me.lbl_Addl3.Text = "Address Line3"
        Me.lbl_Addl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Addl2
        '
        Me.lbl_Addl2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl2.Location = New System.Drawing.Point(4, 175)
        Me.lbl_Addl2.Name = "lbl_Addl2"
        Me.lbl_Addl2.Size = New System.Drawing.Size(92, 15)
        Me.lbl_Addl2.TabIndex = 4
        Me.lbl_Addl2.Text = "Address Line2"
        Me.lbl_Addl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Addl1
        '
        Me.lbl_Addl1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Addl1.Location = New System.Drawing.Point(4, 152)
        Me.lbl_Addl1.Name = "lbl_Addl1"
        Me.lbl_Addl1.Size = New System.Drawing.Size(92, 15)
        Me.lbl_Addl1.TabIndex = 3
        Me.lbl_Addl1.Text = "Address Line1"
        Me.lbl_Addl1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(25, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "First Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cbo_Type
        '
        Me.Cbo_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Type.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Type.FormattingEnabled = True
        Me.Cbo_Type.Location = New System.Drawing.Point(99, 4)
        Me.Cbo_Type.Name = "Cbo_Type"
        Me.Cbo_Type.Size = New System.Drawing.Size(121, 24)
        Me.Cbo_Type.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(59, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Type"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Txt_CallerID_Number)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Txt_CallerID)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(10, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(530, 29)
        Me.Panel2.TabIndex = 1
        '
        'Txt_CallerID_Number
        '
        Me.Txt_CallerID_Number.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_CallerID_Number.Location = New System.Drawing.Point(381, 2)
        Me.Txt_CallerID_Number.Name = "Txt_CallerID_Number"
        Me.Txt_CallerID_Number.Size = New System.Drawing.Size(92, 26)
        Me.Txt_CallerID_Number.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(255, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(117, 16)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Caller ID Number"
        '
        'Txt_CallerID
        '
        Me.Txt_CallerID.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_CallerID.Location = New System.Drawing.Point(91, 2)
        Me.Txt_CallerID.Name = "Txt_CallerID"
        Me.Txt_CallerID.Size = New System.Drawing.Size(145, 26)
        Me.Txt_CallerID.TabIndex = 0
        Me.Txt_CallerID.Tag = "Caller ID"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Mobile No"
        '
        'Pnl_kyeboard
        '
        Me.Pnl_kyeboard.Controls.Add(Me.Cmd_MB_Call_Key_Board)
        Me.Pnl_kyeboard.Location = New System.Drawing.Point(560, 2)
        Me.Pnl_kyeboard.Name = "Pnl_kyeboard"
        Me.Pnl_kyeboard.Size = New System.Drawing.Size(212, 41)
        Me.Pnl_kyeboard.TabIndex = 2
        '
        'Cmd_MB_Call_Key_Board
        '
        Me.Cmd_MB_Call_Key_Board.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default
        Me.Cmd_MB_Call_Key_Board.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Call_Key_Board.BaseColor = System.Drawing.Color.Black
        Me.Cmd_MB_Call_Key_Board.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Key_Board.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Call_Key_Board.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Call_Key_Board.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Call_Key_Board.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Cmd_MB_Call_Key_Board.GlowingingSpeed = 50
        Me.Cmd_MB_Call_Key_Board.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Call_Key_Board.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Call_Key_Board.Location = New System.Drawing.Point(12, 1)
        Me.Cmd_MB_Call_Key_Board.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Call_Key_Board.Name = "Cmd_MB_Call_Key_Board"
        Me.Cmd_MB_Call_Key_Board.OnColor = System.Drawing.Color.Black
        Me.Cmd_MB_Call_Key_Board.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Key_Board.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Key_Board.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Call_Key_Board.Radius = 30
        Me.Cmd_MB_Call_Key_Board.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Default
        Me.Cmd_MB_Call_Key_Board.Size = New System.Drawing.Size(188, 34)
        Me.Cmd_MB_Call_Key_Board.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.OnClick_X
        Me.Cmd_MB_Call_Key_Board.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Call_Key_Board.TabIndex = 46
        Me.Cmd_MB_Call_Key_Board.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.IXBEVO_Phic_Stand1
        Me.Cmd_MB_Call_Key_Board.Text = "Key Board"
        Me.Cmd_MB_Call_Key_Board.UseVisualStyleBackColor = True
        '
        'Frm_Customer_Master
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 503)
        Me.Controls.Add(Me.Pnl_kyeboard)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Customer_Master"
        Me.Text = "Customer Information"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.db_Fix_Per_Discount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_Bill_History.ResumeLayout(False)
        CType(Me.Fg_Bill_Hisotry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_Call_History.ResumeLayout(False)
        CType(Me.Fg_Caller_Hisotry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Pnl_kyeboard.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
