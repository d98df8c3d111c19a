<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Main_Entry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Main_Entry))
        Me.Pnl_Main = New System.Windows.Forms.Panel()
        Me.Pnl_Image = New System.Windows.Forms.Panel()
        Me.Pnl_Rest_Cloud_Details = New System.Windows.Forms.Panel()
        Me.Cmd_Cloud_Details = New System.Windows.Forms.Button()
        Me.lbl_Cloud_Exp_Date = New System.Windows.Forms.Label()
        Me.lbl_Cloud_Email_ID = New System.Windows.Forms.Label()
        Me.Cmd_VOX_Report = New System.Windows.Forms.Button()
        Me.Cmd_EmaarUpload = New System.Windows.Forms.Button()
        Me.Cmd_BrimerixUpload = New System.Windows.Forms.Button()
        Me.lbl_Company_Name = New System.Windows.Forms.Label()
        Me.Cmd_FI_KOT_AND_Delivery_Management = New System.Windows.Forms.Button()
        Me.Cmd_MB_Package_Details = New System.Windows.Forms.Button()
        Me.Cmd_Over_Spa_Service_List = New System.Windows.Forms.Button()
        Me.Cmd_Pending_Spa_Service_List = New System.Windows.Forms.Button()
        Me.Cmd_CDSR = New System.Windows.Forms.Button()
        Me.Pic_Pelnotix_Images = New System.Windows.Forms.PictureBox()
        Me.Pnl_Pending_KOT_Print = New System.Windows.Forms.Panel()
        Me.lbl_Pending_KOT_Print = New System.Windows.Forms.Label()
        Me.Pnl_Special_Report = New System.Windows.Forms.Panel()
        Me.Cmd_Change_Laungage = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Lbl_Day_Detail = New System.Windows.Forms.Label()
        Me.Txt_Station_Details = New System.Windows.Forms.RichTextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_inventory = New System.Windows.Forms.Label()
        Me.lbl_invoice = New System.Windows.Forms.Label()
        Me.TenMinuteTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_For_Print_Que_Checking = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2_DECON = New System.Windows.Forms.PictureBox()
        Me.Timer_For_DNS_Update = New System.Windows.Forms.Timer(Me.components)
        Me.Cmd_MD_Check_OUT = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Check_IN = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Station_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Feedback_Complaints = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Sale_Report = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Register_License = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Button = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Main.SuspendLayout()
        Me.Pnl_Image.SuspendLayout()
        Me.Pnl_Rest_Cloud_Details.SuspendLayout()
        CType(Me.Pic_Pelnotix_Images, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_Pending_KOT_Print.SuspendLayout()
        Me.Pnl_Special_Report.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2_DECON, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pnl_Main
        '
        Me.Pnl_Main.BackColor = System.Drawing.Color.White
        Me.Pnl_Main.Controls.Add(Me.Cmd_Mb_Button)
        Me.Pnl_Main.Location = New System.Drawing.Point(2, 0)
        Me.Pnl_Main.Name = "Pnl_Main"
        Me.Pnl_Main.Size = New System.Drawing.Size(494, 391)
        Me.Pnl_Main.TabIndex = 0
        '
        'Pnl_Image
        '
        Me.Pnl_Image.Controls.Add(Me.Pnl_Rest_Cloud_Details)
        Me.Pnl_Image.Controls.Add(Me.Cmd_VOX_Report)
        Me.Pnl_Image.Controls.Add(Me.Cmd_EmaarUpload)
        Me.Pnl_Image.Controls.Add(Me.Cmd_BrimerixUpload)
        Me.Pnl_Image.Controls.Add(Me.lbl_Company_Name)
        Me.Pnl_Image.Controls.Add(Me.Cmd_FI_KOT_AND_Delivery_Management)
        Me.Pnl_Image.Controls.Add(Me.Cmd_MB_Package_Details)
        Me.Pnl_Image.Controls.Add(Me.Cmd_Over_Spa_Service_List)
        Me.Pnl_Image.Controls.Add(Me.Cmd_Pending_Spa_Service_List)
        Me.Pnl_Image.Controls.Add(Me.Cmd_CDSR)
        Me.Pnl_Image.Controls.Add(Me.Pic_Pelnotix_Images)
        Me.Pnl_Image.Controls.Add(Me.Pnl_Pending_KOT_Print)
        Me.Pnl_Image.Controls.Add(Me.Pnl_Special_Report)
        Me.Pnl_Image.Controls.Add(Me.Cmd_Change_Laungage)
        Me.Pnl_Image.Controls.Add(Me.Cmd_MB_Register_License)
        Me.Pnl_Image.Controls.Add(Me.PictureBox1)
        Me.Pnl_Image.Location = New System.Drawing.Point(498, 2)
        Me.Pnl_Image.Name = "Pnl_Image"
        Me.Pnl_Image.Size = New System.Drawing.Size(294, 537)
        Me.Pnl_Image.TabIndex = 1
        '
        'Pnl_Rest_Cloud_Details
        '
        Me.Pnl_Rest_Cloud_Details.Controls.Add(Me.Cmd_Cloud_Details)
        Me.Pnl_Rest_Cloud_Details.Controls.Add(Me.lbl_Cloud_Exp_Date)
        Me.Pnl_Rest_Cloud_Details.Controls.Add(Me.lbl_Cloud_Email_ID)
        Me.Pnl_Rest_Cloud_Details.Location = New System.Drawing.Point(11, 337)
        Me.Pnl_Rest_Cloud_Details.Name = "Pnl_Rest_Cloud_Details"
        Me.Pnl_Rest_Cloud_Details.Size = New System.Drawing.Size(280, 101)
        Me.Pnl_Rest_Cloud_Details.TabIndex = 14
        Me.Pnl_Rest_Cloud_Details.Visible = False
        '
        'Cmd_Cloud_Details
        '
        Me.Cmd_Cloud_Details.BackColor = System.Drawing.Color.Black
        Me.Cmd_Cloud_Details.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Cloud_Details.ForeColor = System.Drawing.Color.White
        Me.Cmd_Cloud_Details.Location = New System.Drawing.Point(2, 72)
        Me.Cmd_Cloud_Details.Name = "Cmd_Cloud_Details"
        Me.Cmd_Cloud_Details.Size = New System.Drawing.Size(271, 26)
        Me.Cmd_Cloud_Details.TabIndex = 2
        Me.Cmd_Cloud_Details.Text = "Cloud Customer Details"
        Me.Cmd_Cloud_Details.UseVisualStyleBackColor = False
        '
        'lbl_Cloud_Exp_Date
        '
        Me.lbl_Cloud_Exp_Date.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cloud_Exp_Date.Location = New System.Drawing.Point(1, 30)
        Me.lbl_Cloud_Exp_Date.Name = "lbl_Cloud_Exp_Date"
        Me.lbl_Cloud_Exp_Date.Size = New System.Drawing.Size(267, 19)
        Me.lbl_Cloud_Exp_Date.TabIndex = 1
        Me.lbl_Cloud_Exp_Date.Text = "Label1"
        '
        'lbl_Cloud_Email_ID
        '
        Me.lbl_Cloud_Email_ID.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cloud_Email_ID.Location = New System.Drawing.Point(1, 9)
        Me.lbl_Cloud_Email_ID.Name = "lbl_Cloud_Email_ID"
        Me.lbl_Cloud_Email_ID.Size = New System.Drawing.Size(267, 22)
        Me.lbl_Cloud_Email_ID.TabIndex = 0
        Me.lbl_Cloud_Email_ID.Text = "Label1"
        '
        'Cmd_VOX_Report
        '
        Me.Cmd_VOX_Report.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_VOX_Report.Location = New System.Drawing.Point(74, 361)
        Me.Cmd_VOX_Report.Name = "Cmd_VOX_Report"
        Me.Cmd_VOX_Report.Size = New System.Drawing.Size(105, 45)
        Me.Cmd_VOX_Report.TabIndex = 13
        Me.Cmd_VOX_Report.Tag = "1"
        Me.Cmd_VOX_Report.Text = "VOX Report"
        Me.Cmd_VOX_Report.UseVisualStyleBackColor = True
        Me.Cmd_VOX_Report.Visible = False
        '
        'Cmd_EmaarUpload
        '
        Me.Cmd_EmaarUpload.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_EmaarUpload.Location = New System.Drawing.Point(5, 361)
        Me.Cmd_EmaarUpload.Name = "Cmd_EmaarUpload"
        Me.Cmd_EmaarUpload.Size = New System.Drawing.Size(105, 45)
        Me.Cmd_EmaarUpload.TabIndex = 11
        Me.Cmd_EmaarUpload.Tag = "1"
        Me.Cmd_EmaarUpload.Text = "Emmar Upload"
        Me.Cmd_EmaarUpload.UseVisualStyleBackColor = True
        Me.Cmd_EmaarUpload.Visible = False
        '
        'Cmd_BrimerixUpload
        '
        Me.Cmd_BrimerixUpload.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_BrimerixUpload.Location = New System.Drawing.Point(115, 361)
        Me.Cmd_BrimerixUpload.Name = "Cmd_BrimerixUpload"
        Me.Cmd_BrimerixUpload.Size = New System.Drawing.Size(105, 45)
        Me.Cmd_BrimerixUpload.Text = "Brimerix Upload"
        Me.Cmd_BrimerixUpload.UseVisualStyleBackColor = True
        Me.Cmd_BrimerixUpload.Visible = False
        '
        'lbl_Company_Name
        '
        Me.lbl_Company_Name.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Company_Name.ForeColor = System.Drawing.Color.Black
        Me.lbl_Company_Name.Location = New System.Drawing.Point(3, 0)
        Me.lbl_Company_Name.Name = "lbl_Company_Name"
        Me.lbl_Company_Name.Size = New System.Drawing.Size(289, 18)
        Me.lbl_Company_Name.TabIndex = 12
        Me.lbl_Company_Name.Text = "Company Name"
        '
        'Cmd_FI_KOT_AND_Delivery_Management
        '
        Me.Cmd_FI_KOT_AND_Delivery_Management.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_FI_KOT_AND_Delivery_Management.Location = New System.Drawing.Point(91, 39)
        Me.Cmd_FI_KOT_AND_Delivery_Management.Name = "Cmd_FI_KOT_AND_Delivery_Management"
        Me.Cmd_FI_KOT_AND_Delivery_Management.Size = New System.Drawing.Size(122, 50)
        Me.Cmd_FI_KOT_AND_Delivery_Management.TabIndex = 11
        Me.Cmd_FI_KOT_AND_Delivery_Management.Tag = "1"
        Me.Cmd_FI_KOT_AND_Delivery_Management.Text = "Process Pending KOT"
        Me.Cmd_FI_KOT_AND_Delivery_Management.UseVisualStyleBackColor = True
        Me.Cmd_FI_KOT_AND_Delivery_Management.Visible = False
        '
        'Cmd_MB_Package_Details
        '
        Me.Cmd_MB_Package_Details.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Package_Details.Location = New System.Drawing.Point(198, 356)
        Me.Cmd_MB_Package_Details.Name = "Cmd_MB_Package_Details"
        Me.Cmd_MB_Package_Details.Size = New System.Drawing.Size(78, 45)
        Me.Cmd_MB_Package_Details.TabIndex = 10
        Me.Cmd_MB_Package_Details.Tag = "1"
        Me.Cmd_MB_Package_Details.Text = "Package Detail"
        Me.Cmd_MB_Package_Details.UseVisualStyleBackColor = True
        Me.Cmd_MB_Package_Details.Visible = False
        '
        'Cmd_Over_Spa_Service_List
        '
        Me.Cmd_Over_Spa_Service_List.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Over_Spa_Service_List.Location = New System.Drawing.Point(198, 406)
        Me.Cmd_Over_Spa_Service_List.Name = "Cmd_Over_Spa_Service_List"
        Me.Cmd_Over_Spa_Service_List.Size = New System.Drawing.Size(78, 45)
        Me.Cmd_Over_Spa_Service_List.TabIndex = 9
        Me.Cmd_Over_Spa_Service_List.Tag = "1"
        Me.Cmd_Over_Spa_Service_List.Text = "Finished Service"
        Me.Cmd_Over_Spa_Service_List.UseVisualStyleBackColor = True
        Me.Cmd_Over_Spa_Service_List.Visible = False
        '
        'Cmd_Pending_Spa_Service_List
        '
        Me.Cmd_Pending_Spa_Service_List.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Pending_Spa_Service_List.Location = New System.Drawing.Point(117, 407)
        Me.Cmd_Pending_Spa_Service_List.Name = "Cmd_Pending_Spa_Service_List"
        Me.Cmd_Pending_Spa_Service_List.Size = New System.Drawing.Size(78, 45)
        Me.Cmd_Pending_Spa_Service_List.TabIndex = 8
        Me.Cmd_Pending_Spa_Service_List.Tag = "1"
        Me.Cmd_Pending_Spa_Service_List.Text = "On Going Service"
        Me.Cmd_Pending_Spa_Service_List.UseVisualStyleBackColor = True
        Me.Cmd_Pending_Spa_Service_List.Visible = False
        '
        'Cmd_CDSR
        '
        Me.Cmd_CDSR.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_CDSR.Location = New System.Drawing.Point(5, 486)
        Me.Cmd_CDSR.Name = "Cmd_CDSR"
        Me.Cmd_CDSR.Size = New System.Drawing.Size(106, 45)
        Me.Cmd_CDSR.TabIndex = 7
        Me.Cmd_CDSR.Tag = "1"
        Me.Cmd_CDSR.Text = "Daily Sale Report"
        Me.Cmd_CDSR.UseVisualStyleBackColor = True
        Me.Cmd_CDSR.Visible = False
        '
        'Pic_Pelnotix_Images
        '
        Me.Pic_Pelnotix_Images.Image = My.Resources.Resources.PELNOTIX_MEDIA
        Me.Pic_Pelnotix_Images.Location = New System.Drawing.Point(128, 350)
        Me.Pic_Pelnotix_Images.Name = "Pic_Pelnotix_Images"
        Me.Pic_Pelnotix_Images.Size = New System.Drawing.Size(161, 98)
        Me.Pic_Pelnotix_Images.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Pelnotix_Images.TabIndex = 5
        Me.Pic_Pelnotix_Images.TabStop = False
        Me.Pic_Pelnotix_Images.Visible = False
        '
        'Pnl_Pending_KOT_Print
        '
        Me.Pnl_Pending_KOT_Print.BackColor = System.Drawing.Color.Red
        Me.Pnl_Pending_KOT_Print.Controls.Add(Me.lbl_Pending_KOT_Print)
        Me.Pnl_Pending_KOT_Print.Location = New System.Drawing.Point(4, 92)
        Me.Pnl_Pending_KOT_Print.Name = "Pnl_Pending_KOT_Print"
        Me.Pnl_Pending_KOT_Print.Size = New System.Drawing.Size(288, 224)
        Me.Pnl_Pending_KOT_Print.TabIndex = 4
        Me.Pnl_Pending_KOT_Print.Visible = False
        '
        'lbl_Pending_KOT_Print
        '
        Me.lbl_Pending_KOT_Print.AutoSize = True
        Me.lbl_Pending_KOT_Print.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Pending_KOT_Print.ForeColor = System.Drawing.Color.White
        Me.lbl_Pending_KOT_Print.Location = New System.Drawing.Point(3, 10)
        Me.lbl_Pending_KOT_Print.Name = "lbl_Pending_KOT_Print"
        Me.lbl_Pending_KOT_Print.Size = New System.Drawing.Size(45, 20)
        Me.lbl_Pending_KOT_Print.TabIndex = 0
        Me.lbl_Pending_KOT_Print.Text = "XXX"
        '
        'Pnl_Special_Report
        '
        Me.Pnl_Special_Report.Controls.Add(Me.Cmd_MB_Sale_Report)
        Me.Pnl_Special_Report.Location = New System.Drawing.Point(71, 319)
        Me.Pnl_Special_Report.Name = "Pnl_Special_Report"
        Me.Pnl_Special_Report.Size = New System.Drawing.Size(72, 51)
        Me.Pnl_Special_Report.TabIndex = 3
        Me.Pnl_Special_Report.Visible = False
        '
        'Cmd_Change_Laungage
        '
        Me.Cmd_Change_Laungage.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Change_Laungage.Location = New System.Drawing.Point(174, 465)
        Me.Cmd_Change_Laungage.Name = "Cmd_Change_Laungage"
        Me.Cmd_Change_Laungage.Size = New System.Drawing.Size(116, 67)
        Me.Cmd_Change_Laungage.TabIndex = 2
        Me.Cmd_Change_Laungage.Tag = "1"
        Me.Cmd_Change_Laungage.Text = "English"
        Me.Cmd_Change_Laungage.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Image = My.Resources.Resources._12334_gateway_to_india_restaurant_roldan_2_large
        Me.PictureBox1.Location = New System.Drawing.Point(3, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(289, 534)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Lbl_Day_Detail
        '
        Me.Lbl_Day_Detail.BackColor = System.Drawing.Color.White
        Me.Lbl_Day_Detail.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Day_Detail.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Day_Detail.Location = New System.Drawing.Point(0, 520)
        Me.Lbl_Day_Detail.Name = "Lbl_Day_Detail"
        Me.Lbl_Day_Detail.Size = New System.Drawing.Size(501, 17)
        Me.Lbl_Day_Detail.TabIndex = 3
        Me.Lbl_Day_Detail.Text = "XXXXXXX"
        '
        'Txt_Station_Details
        '
        Me.Txt_Station_Details.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Station_Details.Location = New System.Drawing.Point(474, 474)
        Me.Txt_Station_Details.Name = "Txt_Station_Details"
        Me.Txt_Station_Details.ReadOnly = True
        Me.Txt_Station_Details.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.Txt_Station_Details.Size = New System.Drawing.Size(20, 19)
        Me.Txt_Station_Details.TabIndex = 36
        Me.Txt_Station_Details.Text = ""
        Me.Txt_Station_Details.Visible = False
        Me.Txt_Station_Details.WordWrap = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Portrait.jpg")
        Me.ImageList1.Images.SetKeyName(1, "MiraVo.jpeg")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_MB_Feedback_Complaints)
        Me.Panel1.Location = New System.Drawing.Point(268, 394)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(63, 120)
        Me.Panel1.TabIndex = 37
        '
        'lbl_inventory
        '
        Me.lbl_inventory.BackColor = System.Drawing.Color.Lime
        Me.lbl_inventory.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_inventory.Location = New System.Drawing.Point(334, 501)
        Me.lbl_inventory.Name = "lbl_inventory"
        Me.lbl_inventory.Size = New System.Drawing.Size(55, 14)
        Me.lbl_inventory.TabIndex = 38
        Me.lbl_inventory.Text = "Inventory"
        Me.lbl_inventory.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_invoice
        '
        Me.lbl_invoice.BackColor = System.Drawing.Color.Lime
        Me.lbl_invoice.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_invoice.Location = New System.Drawing.Point(439, 501)
        Me.lbl_invoice.Name = "lbl_invoice"
        Me.lbl_invoice.Size = New System.Drawing.Size(55, 14)
        Me.lbl_invoice.TabIndex = 39
        Me.lbl_invoice.Text = "Invoice"
        Me.lbl_invoice.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TenMinuteTimer
        '
        Me.TenMinuteTimer.Interval = 10000
        '
        'Timer_For_Print_Que_Checking
        '
        Me.Timer_For_Print_Que_Checking.Interval = 30000
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.ts_logo2
        Me.PictureBox2.Location = New System.Drawing.Point(3, 393)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(261, 123)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'PictureBox2_DECON
        '
        Me.PictureBox2_DECON.Image = My.Resources.Resources.MiraVo
        Me.PictureBox2_DECON.Location = New System.Drawing.Point(9, 394)
        Me.PictureBox2_DECON.Name = "PictureBox2_DECON"
        Me.PictureBox2_DECON.Size = New System.Drawing.Size(261, 123)
        Me.PictureBox2_DECON.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2_DECON.TabIndex = 43
        Me.PictureBox2_DECON.TabStop = False
        '
        'Timer_For_DNS_Update
        '
        Me.Timer_For_DNS_Update.Interval = 3600000
        '
        'Cmd_MD_Check_OUT
        '
        Me.Cmd_MD_Check_OUT.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Check_OUT.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MD_Check_OUT.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Check_OUT.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Check_OUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Check_OUT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Check_OUT.ForeColor = System.Drawing.Color.Black
        Me.Cmd_MD_Check_OUT.GlowingingSpeed = 50
        Me.Cmd_MD_Check_OUT.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MD_Check_OUT.Location = New System.Drawing.Point(417, 398)
        Me.Cmd_MD_Check_OUT.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Check_OUT.Name = "Cmd_MD_Check_OUT"
        Me.Cmd_MD_Check_OUT.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Check_OUT.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Check_OUT.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Check_OUT.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Check_OUT.Radius = 30
        Me.Cmd_MD_Check_OUT.Size = New System.Drawing.Size(70, 60)
        Me.Cmd_MD_Check_OUT.TabIndex = 42
        Me.Cmd_MD_Check_OUT.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Windows
        Me.Cmd_MD_Check_OUT.Text = "Check OUT"
        Me.Cmd_MD_Check_OUT.UseVisualStyleBackColor = False
        '
        'Cmd_MD_Check_IN
        '
        Me.Cmd_MD_Check_IN.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Check_IN.BaseColor = System.Drawing.Color.SpringGreen
        Me.Cmd_MD_Check_IN.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.Cmd_MD_Check_IN.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Check_IN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Check_IN.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Check_IN.ForeColor = System.Drawing.Color.Black
        Me.Cmd_MD_Check_IN.GlowingingSpeed = 50
        Me.Cmd_MD_Check_IN.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MD_Check_IN.Location = New System.Drawing.Point(339, 399)
        Me.Cmd_MD_Check_IN.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Check_IN.Name = "Cmd_MD_Check_IN"
        Me.Cmd_MD_Check_IN.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Check_IN.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Check_IN.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Check_IN.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Check_IN.Radius = 30
        Me.Cmd_MD_Check_IN.Size = New System.Drawing.Size(70, 60)
        Me.Cmd_MD_Check_IN.TabIndex = 41
        Me.Cmd_MD_Check_IN.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Windows
        Me.Cmd_MD_Check_IN.Text = "Check IN"
        Me.Cmd_MD_Check_IN.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Station_Detail
        '
        Me.Cmd_MB_Station_Detail.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Station_Detail.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_Detail.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_Detail.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Station_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Station_Detail.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Station_Detail.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Station_Detail.GlowingingSpeed = 50
        Me.Cmd_MB_Station_Detail.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Station_Detail.Location = New System.Drawing.Point(362, 461)
        Me.Cmd_MB_Station_Detail.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Station_Detail.Name = "Cmd_MB_Station_Detail"
        Me.Cmd_MB_Station_Detail.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_Detail.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_Detail.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_Detail.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_Detail.Radius = 30
        Me.Cmd_MB_Station_Detail.Size = New System.Drawing.Size(104, 36)
        Me.Cmd_MB_Station_Detail.TabIndex = 40
        Me.Cmd_MB_Station_Detail.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Windows
        Me.Cmd_MB_Station_Detail.Text = "Station Detail"
        Me.Cmd_MB_Station_Detail.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Feedback_Complaints
        '
        Me.Cmd_MB_Feedback_Complaints.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Feedback_Complaints.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Feedback_Complaints.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Feedback_Complaints.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Feedback_Complaints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Feedback_Complaints.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Feedback_Complaints.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Feedback_Complaints.GlowingingSpeed = 50
        Me.Cmd_MB_Feedback_Complaints.Image = My.Resources.Resources.feedbackcomplaint
        Me.Cmd_MB_Feedback_Complaints.ImageSize = New System.Drawing.Size(50, 90)
        Me.Cmd_MB_Feedback_Complaints.Location = New System.Drawing.Point(0, 5)
        Me.Cmd_MB_Feedback_Complaints.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Feedback_Complaints.Name = "Cmd_MB_Feedback_Complaints"
        Me.Cmd_MB_Feedback_Complaints.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Feedback_Complaints.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Feedback_Complaints.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Feedback_Complaints.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Feedback_Complaints.Radius = 30
        Me.Cmd_MB_Feedback_Complaints.Size = New System.Drawing.Size(62, 111)
        Me.Cmd_MB_Feedback_Complaints.TabIndex = 36
        Me.Cmd_MB_Feedback_Complaints.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Windows
        Me.Cmd_MB_Feedback_Complaints.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Sale_Report
        '
        Me.Cmd_MB_Sale_Report.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Sale_Report.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Sale_Report.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Sale_Report.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Sale_Report.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Sale_Report.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Sale_Report.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Sale_Report.GlowingingSpeed = 50
        Me.Cmd_MB_Sale_Report.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Sale_Report.Location = New System.Drawing.Point(2, 2)
        Me.Cmd_MB_Sale_Report.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Sale_Report.Name = "Cmd_MB_Sale_Report"
        Me.Cmd_MB_Sale_Report.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Sale_Report.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Sale_Report.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Sale_Report.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Sale_Report.Radius = 30
        Me.Cmd_MB_Sale_Report.Size = New System.Drawing.Size(70, 47)
        Me.Cmd_MB_Sale_Report.TabIndex = 38
        Me.Cmd_MB_Sale_Report.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Windows
        Me.Cmd_MB_Sale_Report.Text = "Sale Report"
        Me.Cmd_MB_Sale_Report.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Register_License
        '
        Me.Cmd_MB_Register_License.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Register_License.BaseColor = System.Drawing.Color.Moccasin
        Me.Cmd_MB_Register_License.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.Cmd_MB_Register_License.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Register_License.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Register_License.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Register_License.GlowingingSpeed = 5000
        Me.Cmd_MB_Register_License.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Register_License.Location = New System.Drawing.Point(5, 407)
        Me.Cmd_MB_Register_License.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Register_License.Name = "Cmd_MB_Register_License"
        Me.Cmd_MB_Register_License.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Register_License.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Register_License.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Register_License.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Register_License.Size = New System.Drawing.Size(160, 77)
        Me.Cmd_MB_Register_License.TabIndex = 1
        Me.Cmd_MB_Register_License.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Windows
        Me.Cmd_MB_Register_License.Text = "Register License"
        Me.Cmd_MB_Register_License.UseVisualStyleBackColor = True
        '
        'Cmd_Mb_Button
        '
        Me.Cmd_Mb_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Button.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Button.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Button.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Button.GlowingingSpeed = 50
        Me.Cmd_Mb_Button.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Button.Location = New System.Drawing.Point(344, 133)
        Me.Cmd_Mb_Button.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Button.Name = "Cmd_Mb_Button"
        Me.Cmd_Mb_Button.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button.Radius = 30
        Me.Cmd_Mb_Button.Size = New System.Drawing.Size(122, 96)
        Me.Cmd_Mb_Button.TabIndex = 35
        Me.Cmd_Mb_Button.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Windows
        Me.Cmd_Mb_Button.Text = "Login"
        Me.Cmd_Mb_Button.UseVisualStyleBackColor = False
        Me.Cmd_Mb_Button.Visible = False
        '
        'Frm_Main_Entry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(792, 539)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox2_DECON)
        Me.Controls.Add(Me.Cmd_MD_Check_OUT)
        Me.Controls.Add(Me.Cmd_MD_Check_IN)
        Me.Controls.Add(Me.Cmd_MB_Station_Detail)
        Me.Controls.Add(Me.lbl_invoice)
        Me.Controls.Add(Me.lbl_inventory)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Txt_Station_Details)
        Me.Controls.Add(Me.Lbl_Day_Detail)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Pnl_Image)
        Me.Controls.Add(Me.Pnl_Main)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Main_Entry"
        Me.Text = "Main Screen for Hospitality Utility"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Pnl_Main.ResumeLayout(False)
        Me.Pnl_Image.ResumeLayout(False)
        Me.Pnl_Rest_Cloud_Details.ResumeLayout(False)
        CType(Me.Pic_Pelnotix_Images, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_Pending_KOT_Print.ResumeLayout(False)
        Me.Pnl_Pending_KOT_Print.PerformLayout()
        Me.Pnl_Special_Report.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2_DECON, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
