Partial Class Frm_FI_StationMaster
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Tab_Main = New System.Windows.Forms.TabControl()
        Me.Tab01 = New System.Windows.Forms.TabPage()
        Me.Tab02 = New System.Windows.Forms.TabPage()
        Me.Tab02_EmailSettings = New System.Windows.Forms.TabPage()
        Me.PLU_SETTINGS = New System.Windows.Forms.TabPage()
        Me.tbl_Station_Other_Settings = New System.Windows.Forms.TabPage()
        Me.Tab_SMS = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_Station_ID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_Station_Name = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_Bill_Printer = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_Receipt_Printer = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Cbo_Bill_Print_Format = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Cbo_Receipt_Print_Format = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.db_Counter_PrintCopy = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.db_Delivery_PrintCopy = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.db_Counter_PrintCopy_RECEIPT = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.db_Delivery_PrintCopy_RECEIPT = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.db_DineIN_PrintCopy_RECEIPT = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Db_Numbers_OF_Counter = New System.Windows.Forms.NumericUpDown()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Cbo_Default_PassWord_Screen = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Cbo_DineIN_LogOff = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Cbo_KOT_DISPLAY_REQUIRED = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Cbo_KOT_DISPLAY_REQUIRED_AT = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Cbo_Code_Req_With_Name = New System.Windows.Forms.ComboBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Cbo_KOT_Monitor_Print_Req = New System.Windows.Forms.ComboBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Cbo_KOT_Printing_Pending_Alert_Required = New System.Windows.Forms.ComboBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Cbo_Customer_Default_Blank_Screen = New System.Windows.Forms.ComboBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Cbo_Bill_Details_Position = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Cbo_Station_Type = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Db_Port_No = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Txt_SERVER_IP = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.DB_SERVER_PORT = New System.Windows.Forms.NumericUpDown()
        Me.Cmd_Check_Connection = New System.Windows.Forms.Button()
        Me.Cmd_MB_Station_List = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Save_Para01 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit_01 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cbo_PoleDisplayCommPort = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_PoleDisplayCommPort_Setting = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_PoleDisplayWelcomeMessage1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_PoleDisplayWelcomeMessage2 = New System.Windows.Forms.TextBox()
        Me.Cmd_Test_Pole_Display = New ThinkSoftLib001.ThinkSoftLib001()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TAB_CALLER_SETTING = New System.Windows.Forms.TabControl()
        Me.Line1 = New System.Windows.Forms.TabPage()
        Me.lbl_Caption_LINE1 = New System.Windows.Forms.Label()
        Me.LBL_Com_Port_No_LINE1 = New System.Windows.Forms.Label()
        Me.Com_Port_No_LINE1 = New System.Windows.Forms.ComboBox()
        Me.LBL_Com_Port_Setting_LINE1 = New System.Windows.Forms.Label()
        Me.Com_Port_Setting_LINE1 = New System.Windows.Forms.TextBox()
        Me.LBL_CallerID_Command_LINE1 = New System.Windows.Forms.Label()
        Me.CallerID_Command_LINE1 = New System.Windows.Forms.ComboBox()
        Me.Cmd_MB_Line1_TEST = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Line2 = New System.Windows.Forms.TabPage()
        Me.lbl_Caption_LINE2 = New System.Windows.Forms.Label()
        Me.LBL_Com_Port_No_LINE2 = New System.Windows.Forms.Label()
        Me.Com_Port_No_LINE2 = New System.Windows.Forms.ComboBox()
        Me.LBL_Com_Port_Setting_LINE2 = New System.Windows.Forms.Label()
        Me.Com_Port_Setting_LINE2 = New System.Windows.Forms.TextBox()
        Me.LBL_CallerID_Command_LINE2 = New System.Windows.Forms.Label()
        Me.CallerID_Command_LINE2 = New System.Windows.Forms.ComboBox()
        Me.Cmd_MB_Line2_TEST = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Line3 = New System.Windows.Forms.TabPage()
        Me.lbl_Caption_LINE3 = New System.Windows.Forms.Label()
        Me.LBL_Com_Port_No_LINE3 = New System.Windows.Forms.Label()
        Me.Com_Port_No_LINE3 = New System.Windows.Forms.ComboBox()
        Me.LBL_Com_Port_Setting_LINE3 = New System.Windows.Forms.Label()
        Me.Com_Port_Setting_LINE3 = New System.Windows.Forms.TextBox()
        Me.LBL_CallerID_Command_LINE3 = New System.Windows.Forms.Label()
        Me.CallerID_Command_LINE3 = New System.Windows.Forms.ComboBox()
        Me.Cmd_MB_Line3_TEST = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Line4 = New System.Windows.Forms.TabPage()
        Me.lbl_Caption_LINE4 = New System.Windows.Forms.Label()
        Me.LBL_Com_Port_No_LINE4 = New System.Windows.Forms.Label()
        Me.Com_Port_No_LINE4 = New System.Windows.Forms.ComboBox()
        Me.LBL_Com_Port_Setting_LINE4 = New System.Windows.Forms.Label()
        Me.Com_Port_Setting_LINE4 = New System.Windows.Forms.TextBox()
        Me.LBL_CallerID_Command_LINE4 = New System.Windows.Forms.Label()
        Me.CallerID_Command_LINE4 = New System.Windows.Forms.ComboBox()
        Me.Cmd_MB_Line4_TEST = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Line5 = New System.Windows.Forms.TabPage()
        Me.lbl_Caption_LINE5 = New System.Windows.Forms.Label()
        Me.LBL_Com_Port_No_LINE5 = New System.Windows.Forms.Label()
        Me.Com_Port_No_LINE5 = New System.Windows.Forms.ComboBox()
        Me.LBL_Com_Port_Setting_LINE5 = New System.Windows.Forms.Label()
        Me.Com_Port_Setting_LINE5 = New System.Windows.Forms.TextBox()
        Me.LBL_CallerID_Command_LINE5 = New System.Windows.Forms.Label()
        Me.CallerID_Command_LINE5 = New System.Windows.Forms.ComboBox()
        Me.Cmd_MB_Line5_TEST = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Save_Para02 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit_02 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Txt_Email_ID = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Txt_PassWord = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_SMPT_Address = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Txt_Port_No = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Cbo_SSL = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Txt_To_Email_ID = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Txt_CC_Email_ID = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Txt_BCC_Email_ID = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cbo_Send_Closing_Report = New System.Windows.Forms.ComboBox()
        Me.Cmd_Check_Email = New System.Windows.Forms.Button()
        Me.Cmd_Remove_SMTP = New System.Windows.Forms.Button()
        Me.MB_Cmd_SMTP_Details = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_delete_Old_Pending_Email = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Cbo_Send_Cashier_Closing = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Cbo_Send_Item_Summary = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Cbo_Send_Deleted_Items = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Cbo_Send_Service_Summary = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Cbo_Send_Consolidated_Sale_Summary = New System.Windows.Forms.ComboBox()
        Me.Cmd_MN_Save_Send_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.db_PLU_ITEM_CD_START = New System.Windows.Forms.NumericUpDown()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Db_PLU_ITEM_CD_LENGTH = New System.Windows.Forms.NumericUpDown()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Db_PLU_AMOUNT_START = New System.Windows.Forms.NumericUpDown()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Db_PLU_AMOUNT_LENGTH = New System.Windows.Forms.NumericUpDown()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Db_PLU_WEIGHT_START = New System.Windows.Forms.NumericUpDown()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Db_PLU_WEIGHT_LENGTH = New System.Windows.Forms.NumericUpDown()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Db_PLU_RATE_START = New System.Windows.Forms.NumericUpDown()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.DB_PLU_RATE_LENGTH = New System.Windows.Forms.NumericUpDown()
        Me.t = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Test = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Grp_Weighing_Scale = New System.Windows.Forms.GroupBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Cbo_WS_Brand_Name = New System.Windows.Forms.ComboBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Cbo_WS_Auto_Com_Port = New System.Windows.Forms.ComboBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Txt_WS_Auto_Com_String = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Txt_WS_Auto_Received_String = New System.Windows.Forms.TextBox()
        Me.Cmd_MB_Weighing_Scale_Parameters = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Rongta_Settings = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.DB_MESS_MBR = New System.Windows.Forms.NumericUpDown()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Cbo_MESS_RPB = New System.Windows.Forms.ComboBox()
        Me.db_MESS_RPB = New System.Windows.Forms.NumericUpDown()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Cbo_StockDisplay_BO = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Cbo_Additional_Billing_Printer_DELIVERY = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Cbo_Additional_Billing_Printer_COUNTER = New System.Windows.Forms.ComboBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.CkhList_Station_For = New System.Windows.Forms.CheckedListBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.CkhList_Direct_Email_Required = New System.Windows.Forms.CheckedListBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Chk_TableGroup = New System.Windows.Forms.CheckedListBox()
        Me.Cmd_Web_Settings = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Web_Stations_Settings = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Save_Other_Settings = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Txt_SMS_COMMAND = New System.Windows.Forms.RichTextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Txt_SMS_TO = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Txt_SMS_MESSAGE = New System.Windows.Forms.TextBox()
        Me.Cmd_Save_SMS_Command = New System.Windows.Forms.Button()
        Me.Cmd_Test = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Pnl_Grp01 = New System.Windows.Forms.Panel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Txt_Std_Message_Invoice_Start = New System.Windows.Forms.RichTextBox()
        Me.Cmd_Std_Message_Invoice_Start = New System.Windows.Forms.Button()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Txt_Std_Message_Invoice_End = New System.Windows.Forms.RichTextBox()
        Me.Cmd_Std_Message_Invoice_End = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Pnl_Group02 = New System.Windows.Forms.Panel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Txt_Std_Message_Delilvery_Invoice_Start = New System.Windows.Forms.RichTextBox()
        Me.Cmd_Std_Message_Delivery_Invoice_Start = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Txt_Std_Message_DriverAllocation = New System.Windows.Forms.RichTextBox()
        Me.Cmd_MB_Std_Message_At_Driver_Allocation = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Txt_Std_Message_Appoint_Booking = New System.Windows.Forms.RichTextBox()
        Me.Cmd_Std_Message_Appoint_Booking = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Tab_Main.SuspendLayout()
        Me.Tab01.SuspendLayout()
        Me.Tab02.SuspendLayout()
        Me.Tab02_EmailSettings.SuspendLayout()
        Me.PLU_SETTINGS.SuspendLayout()
        Me.tbl_Station_Other_Settings.SuspendLayout()
        Me.Tab_SMS.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TAB_CALLER_SETTING.SuspendLayout()
        Me.Line1.SuspendLayout()
        Me.Line2.SuspendLayout()
        Me.Line3.SuspendLayout()
        Me.Line4.SuspendLayout()
        Me.Line5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Grp_Weighing_Scale.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Pnl_Grp01.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Pnl_Group02.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.db_Counter_PrintCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_Delivery_PrintCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_Counter_PrintCopy_RECEIPT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_Delivery_PrintCopy_RECEIPT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_DineIN_PrintCopy_RECEIPT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Numbers_OF_Counter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_Port_No, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_SERVER_PORT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_PLU_ITEM_CD_START, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_PLU_ITEM_CD_LENGTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_PLU_AMOUNT_START, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_PLU_AMOUNT_LENGTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_PLU_WEIGHT_START, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_PLU_WEIGHT_LENGTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Db_PLU_RATE_START, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_PLU_RATE_LENGTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB_MESS_MBR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.db_MESS_RPB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Tab01)
        Me.Tab_Main.Controls.Add(Me.Tab02)
        Me.Tab_Main.Controls.Add(Me.Tab02_EmailSettings)
        Me.Tab_Main.Controls.Add(Me.PLU_SETTINGS)
        Me.Tab_Main.Controls.Add(Me.tbl_Station_Other_Settings)
        Me.Tab_Main.Controls.Add(Me.Tab_SMS)
        Me.Tab_Main.Location = New System.Drawing.Point(0, 0)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.Size = New System.Drawing.Size(784, 561)
        Me.Tab_Main.TabIndex = 0
        Me.Tab_Main.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Tab01
        '
        Me.Tab01.Controls.Add(Me.Panel1)
        Me.Tab01.Location = New System.Drawing.Point(4, 22)
        Me.Tab01.Name = "Tab01"
        Me.Tab01.Size = New System.Drawing.Size(776, 535)
        Me.Tab01.TabIndex = 1
        Me.Tab01.Text = "Station"
        '
        'Tab02
        '
        Me.Tab02.Controls.Add(Me.Label7)
        Me.Tab02.Controls.Add(Me.Cbo_PoleDisplayCommPort)
        Me.Tab02.Controls.Add(Me.Label8)
        Me.Tab02.Controls.Add(Me.Txt_PoleDisplayCommPort_Setting)
        Me.Tab02.Controls.Add(Me.Label5)
        Me.Tab02.Controls.Add(Me.Txt_PoleDisplayWelcomeMessage1)
        Me.Tab02.Controls.Add(Me.Label6)
        Me.Tab02.Controls.Add(Me.Txt_PoleDisplayWelcomeMessage2)
        Me.Tab02.Controls.Add(Me.Cmd_Test_Pole_Display)
        Me.Tab02.Controls.Add(Me.GroupBox2)
        Me.Tab02.Controls.Add(Me.Cmd_MB_Save_Para02)
        Me.Tab02.Controls.Add(Me.Cmd_MB_Exit_02)
        Me.Tab02.Location = New System.Drawing.Point(4, 22)
        Me.Tab02.Name = "Tab02"
        Me.Tab02.Size = New System.Drawing.Size(776, 535)
        Me.Tab02.TabIndex = 2
        Me.Tab02.Text = "Pole Display and Caller ID"
        '
        'Tab02_EmailSettings
        '
        Me.Tab02_EmailSettings.Controls.Add(Me.GroupBox1)
        Me.Tab02_EmailSettings.Controls.Add(Me.Panel2)
        Me.Tab02_EmailSettings.Location = New System.Drawing.Point(4, 22)
        Me.Tab02_EmailSettings.Name = "Tab02_EmailSettings"
        Me.Tab02_EmailSettings.Size = New System.Drawing.Size(776, 535)
        Me.Tab02_EmailSettings.TabIndex = 3
        Me.Tab02_EmailSettings.Text = "Email Settings"
        '
        'PLU_SETTINGS
        '
        Me.PLU_SETTINGS.Controls.Add(Me.Panel3)
        Me.PLU_SETTINGS.Controls.Add(Me.Panel8)
        Me.PLU_SETTINGS.Controls.Add(Me.t)
        Me.PLU_SETTINGS.Controls.Add(Me.Cmd_MB_Test)
        Me.PLU_SETTINGS.Controls.Add(Me.Grp_Weighing_Scale)
        Me.PLU_SETTINGS.Location = New System.Drawing.Point(4, 22)
        Me.PLU_SETTINGS.Name = "PLU_SETTINGS"
        Me.PLU_SETTINGS.Size = New System.Drawing.Size(776, 535)
        Me.PLU_SETTINGS.TabIndex = 4
        Me.PLU_SETTINGS.Text = "PLU and Weighing Scale"
        '
        'tbl_Station_Other_Settings
        '
        Me.tbl_Station_Other_Settings.Controls.Add(Me.Panel4)
        Me.tbl_Station_Other_Settings.Location = New System.Drawing.Point(4, 22)
        Me.tbl_Station_Other_Settings.Name = "tbl_Station_Other_Settings"
        Me.tbl_Station_Other_Settings.Size = New System.Drawing.Size(776, 535)
        Me.tbl_Station_Other_Settings.TabIndex = 5
        Me.tbl_Station_Other_Settings.Text = "Other Settings"
        '
        'Tab_SMS
        '
        Me.Tab_SMS.Controls.Add(Me.Panel6)
        Me.Tab_SMS.Location = New System.Drawing.Point(4, 22)
        Me.Tab_SMS.Name = "Tab_SMS"
        Me.Tab_SMS.Size = New System.Drawing.Size(776, 535)
        Me.Tab_SMS.TabIndex = 6
        Me.Tab_SMS.Text = "SMS"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.Cbo_Default_PassWord_Screen)
        Me.Panel1.Controls.Add(Me.Label40)
        Me.Panel1.Controls.Add(Me.Cbo_DineIN_LogOff)
        Me.Panel1.Controls.Add(Me.Label41)
        Me.Panel1.Controls.Add(Me.Cbo_KOT_DISPLAY_REQUIRED)
        Me.Panel1.Controls.Add(Me.Label43)
        Me.Panel1.Controls.Add(Me.Cbo_KOT_DISPLAY_REQUIRED_AT)
        Me.Panel1.Controls.Add(Me.Label42)
        Me.Panel1.Controls.Add(Me.Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED)
        Me.Panel1.Controls.Add(Me.Label55)
        Me.Panel1.Controls.Add(Me.Cbo_Code_Req_With_Name)
        Me.Panel1.Controls.Add(Me.Label56)
        Me.Panel1.Controls.Add(Me.Cbo_KOT_Monitor_Print_Req)
        Me.Panel1.Controls.Add(Me.Label74)
        Me.Panel1.Controls.Add(Me.Cbo_KOT_Printing_Pending_Alert_Required)
        Me.Panel1.Controls.Add(Me.Label75)
        Me.Panel1.Controls.Add(Me.Cbo_Customer_Default_Blank_Screen)
        Me.Panel1.Controls.Add(Me.Label73)
        Me.Panel1.Controls.Add(Me.Cbo_Bill_Details_Position)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Station_List)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Save_Para01)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Exit_01)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(776, 535)
        Me.Panel1.TabIndex = 7
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Txt_Station_ID)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Txt_Station_Name)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Cbo_Bill_Printer)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Cbo_Receipt_Printer)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Cbo_Bill_Print_Format)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Cbo_Receipt_Print_Format)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.db_Counter_PrintCopy)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.db_Delivery_PrintCopy)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.db_Counter_PrintCopy_RECEIPT)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.db_Delivery_PrintCopy_RECEIPT)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.db_DineIN_PrintCopy_RECEIPT)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Db_Numbers_OF_Counter)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(370, 420)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.Text = "Printing"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Station ID :"
        '
        'Txt_Station_ID
        '
        Me.Txt_Station_ID.Location = New System.Drawing.Point(200, 22)
        Me.Txt_Station_ID.Name = "Txt_Station_ID"
        Me.Txt_Station_ID.Size = New System.Drawing.Size(160, 20)
        Me.Txt_Station_ID.TabIndex = 9
        Me.Txt_Station_ID.ReadOnly = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Station Name :"
        '
        'Txt_Station_Name
        '
        Me.Txt_Station_Name.Location = New System.Drawing.Point(200, 52)
        Me.Txt_Station_Name.Name = "Txt_Station_Name"
        Me.Txt_Station_Name.Size = New System.Drawing.Size(160, 20)
        Me.Txt_Station_Name.TabIndex = 10
        Me.Txt_Station_Name.ReadOnly = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Bill Printer :"
        '
        'Cbo_Bill_Printer
        '
        Me.Cbo_Bill_Printer.Location = New System.Drawing.Point(200, 82)
        Me.Cbo_Bill_Printer.Name = "Cbo_Bill_Printer"
        Me.Cbo_Bill_Printer.Size = New System.Drawing.Size(160, 20)
        Me.Cbo_Bill_Printer.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Receipt Printer :"
        '
        'Cbo_Receipt_Printer
        '
        Me.Cbo_Receipt_Printer.Location = New System.Drawing.Point(200, 112)
        Me.Cbo_Receipt_Printer.Name = "Cbo_Receipt_Printer"
        Me.Cbo_Receipt_Printer.Size = New System.Drawing.Size(160, 20)
        Me.Cbo_Receipt_Printer.TabIndex = 12
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 146)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Bill Print Format :"
        '
        'Cbo_Bill_Print_Format
        '
        Me.Cbo_Bill_Print_Format.Location = New System.Drawing.Point(200, 142)
        Me.Cbo_Bill_Print_Format.Name = "Cbo_Bill_Print_Format"
        Me.Cbo_Bill_Print_Format.Size = New System.Drawing.Size(160, 20)
        Me.Cbo_Bill_Print_Format.TabIndex = 13
        Me.Cbo_Bill_Print_Format.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 176)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Receipt Print Format :"
        '
        'Cbo_Receipt_Print_Format
        '
        Me.Cbo_Receipt_Print_Format.Location = New System.Drawing.Point(200, 172)
        Me.Cbo_Receipt_Print_Format.Name = "Cbo_Receipt_Print_Format"
        Me.Cbo_Receipt_Print_Format.Size = New System.Drawing.Size(160, 20)
        Me.Cbo_Receipt_Print_Format.TabIndex = 14
        Me.Cbo_Receipt_Print_Format.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 206)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Counter Bill Copies :"
        '
        'db_Counter_PrintCopy
        '
        Me.db_Counter_PrintCopy.Location = New System.Drawing.Point(200, 202)
        Me.db_Counter_PrintCopy.Name = "db_Counter_PrintCopy"
        Me.db_Counter_PrintCopy.Size = New System.Drawing.Size(160, 20)
        Me.db_Counter_PrintCopy.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 236)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Delivery Bill Copies :"
        '
        'db_Delivery_PrintCopy
        '
        Me.db_Delivery_PrintCopy.Location = New System.Drawing.Point(200, 232)
        Me.db_Delivery_PrintCopy.Name = "db_Delivery_PrintCopy"
        Me.db_Delivery_PrintCopy.Size = New System.Drawing.Size(160, 20)
        Me.db_Delivery_PrintCopy.TabIndex = 16
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 266)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Counter Receipt Copies :"
        '
        'db_Counter_PrintCopy_RECEIPT
        '
        Me.db_Counter_PrintCopy_RECEIPT.Location = New System.Drawing.Point(200, 262)
        Me.db_Counter_PrintCopy_RECEIPT.Name = "db_Counter_PrintCopy_RECEIPT"
        Me.db_Counter_PrintCopy_RECEIPT.Size = New System.Drawing.Size(160, 20)
        Me.db_Counter_PrintCopy_RECEIPT.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 296)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Delivery Receipt Copies :"
        '
        'db_Delivery_PrintCopy_RECEIPT
        '
        Me.db_Delivery_PrintCopy_RECEIPT.Location = New System.Drawing.Point(200, 292)
        Me.db_Delivery_PrintCopy_RECEIPT.Name = "db_Delivery_PrintCopy_RECEIPT"
        Me.db_Delivery_PrintCopy_RECEIPT.Size = New System.Drawing.Size(160, 20)
        Me.db_Delivery_PrintCopy_RECEIPT.TabIndex = 18
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 326)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Dine In Receipt Copies :"
        '
        'db_DineIN_PrintCopy_RECEIPT
        '
        Me.db_DineIN_PrintCopy_RECEIPT.Location = New System.Drawing.Point(200, 322)
        Me.db_DineIN_PrintCopy_RECEIPT.Name = "db_DineIN_PrintCopy_RECEIPT"
        Me.db_DineIN_PrintCopy_RECEIPT.Size = New System.Drawing.Size(160, 20)
        Me.db_DineIN_PrintCopy_RECEIPT.TabIndex = 19
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 356)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Numbers of Counter :"
        '
        'Db_Numbers_OF_Counter
        '
        Me.Db_Numbers_OF_Counter.Location = New System.Drawing.Point(200, 352)
        Me.Db_Numbers_OF_Counter.Name = "Db_Numbers_OF_Counter"
        Me.Db_Numbers_OF_Counter.Size = New System.Drawing.Size(160, 20)
        Me.Db_Numbers_OF_Counter.TabIndex = 20
        Me.Db_Numbers_OF_Counter.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(390, 18)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Password Screen :"
        '
        'Cbo_Default_PassWord_Screen
        '
        Me.Cbo_Default_PassWord_Screen.Location = New System.Drawing.Point(590, 14)
        Me.Cbo_Default_PassWord_Screen.Name = "Cbo_Default_PassWord_Screen"
        Me.Cbo_Default_PassWord_Screen.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_Default_PassWord_Screen.TabIndex = 21
        Me.Cbo_Default_PassWord_Screen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(390, 48)
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "Dine In Log Off :"
        '
        'Cbo_DineIN_LogOff
        '
        Me.Cbo_DineIN_LogOff.Location = New System.Drawing.Point(590, 44)
        Me.Cbo_DineIN_LogOff.Name = "Cbo_DineIN_LogOff"
        Me.Cbo_DineIN_LogOff.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_DineIN_LogOff.TabIndex = 22
        Me.Cbo_DineIN_LogOff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(390, 78)
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "KOT Display Required :"
        '
        'Cbo_KOT_DISPLAY_REQUIRED
        '
        Me.Cbo_KOT_DISPLAY_REQUIRED.Location = New System.Drawing.Point(590, 74)
        Me.Cbo_KOT_DISPLAY_REQUIRED.Name = "Cbo_KOT_DISPLAY_REQUIRED"
        Me.Cbo_KOT_DISPLAY_REQUIRED.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_KOT_DISPLAY_REQUIRED.TabIndex = 23
        Me.Cbo_KOT_DISPLAY_REQUIRED.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(390, 108)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "KOT Display At :"
        '
        'Cbo_KOT_DISPLAY_REQUIRED_AT
        '
        Me.Cbo_KOT_DISPLAY_REQUIRED_AT.Location = New System.Drawing.Point(590, 104)
        Me.Cbo_KOT_DISPLAY_REQUIRED_AT.Name = "Cbo_KOT_DISPLAY_REQUIRED_AT"
        Me.Cbo_KOT_DISPLAY_REQUIRED_AT.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_KOT_DISPLAY_REQUIRED_AT.TabIndex = 24
        Me.Cbo_KOT_DISPLAY_REQUIRED_AT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(390, 138)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "KOT Food Acceptance :"
        '
        'Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED
        '
        Me.Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED.Location = New System.Drawing.Point(590, 134)
        Me.Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED.Name = "Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED"
        Me.Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED.TabIndex = 25
        Me.Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(390, 168)
        Me.Label55.Name = "Label55"
        Me.Label55.Text = "Code With Item Name :"
        '
        'Cbo_Code_Req_With_Name
        '
        Me.Cbo_Code_Req_With_Name.Location = New System.Drawing.Point(590, 164)
        Me.Cbo_Code_Req_With_Name.Name = "Cbo_Code_Req_With_Name"
        Me.Cbo_Code_Req_With_Name.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_Code_Req_With_Name.TabIndex = 26
        Me.Cbo_Code_Req_With_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(390, 198)
        Me.Label56.Name = "Label56"
        Me.Label56.Text = "KOT Monitor Print :"
        '
        'Cbo_KOT_Monitor_Print_Req
        '
        Me.Cbo_KOT_Monitor_Print_Req.Location = New System.Drawing.Point(590, 194)
        Me.Cbo_KOT_Monitor_Print_Req.Name = "Cbo_KOT_Monitor_Print_Req"
        Me.Cbo_KOT_Monitor_Print_Req.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_KOT_Monitor_Print_Req.TabIndex = 27
        Me.Cbo_KOT_Monitor_Print_Req.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(390, 228)
        Me.Label74.Name = "Label74"
        Me.Label74.Text = "KOT Pending Print Alert :"
        '
        'Cbo_KOT_Printing_Pending_Alert_Required
        '
        Me.Cbo_KOT_Printing_Pending_Alert_Required.Location = New System.Drawing.Point(590, 224)
        Me.Cbo_KOT_Printing_Pending_Alert_Required.Name = "Cbo_KOT_Printing_Pending_Alert_Required"
        Me.Cbo_KOT_Printing_Pending_Alert_Required.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_KOT_Printing_Pending_Alert_Required.TabIndex = 28
        Me.Cbo_KOT_Printing_Pending_Alert_Required.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(390, 258)
        Me.Label75.Name = "Label75"
        Me.Label75.Text = "Customer Blank Screen :"
        '
        'Cbo_Customer_Default_Blank_Screen
        '
        Me.Cbo_Customer_Default_Blank_Screen.Location = New System.Drawing.Point(590, 254)
        Me.Cbo_Customer_Default_Blank_Screen.Name = "Cbo_Customer_Default_Blank_Screen"
        Me.Cbo_Customer_Default_Blank_Screen.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_Customer_Default_Blank_Screen.TabIndex = 29
        Me.Cbo_Customer_Default_Blank_Screen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(390, 288)
        Me.Label73.Name = "Label73"
        Me.Label73.Text = "Bill Details Position :"
        '
        'Cbo_Bill_Details_Position
        '
        Me.Cbo_Bill_Details_Position.Location = New System.Drawing.Point(590, 284)
        Me.Cbo_Bill_Details_Position.Name = "Cbo_Bill_Details_Position"
        Me.Cbo_Bill_Details_Position.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_Bill_Details_Position.TabIndex = 30
        Me.Cbo_Bill_Details_Position.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Cbo_Station_Type)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Db_Port_No)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Txt_SERVER_IP)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.DB_SERVER_PORT)
        Me.GroupBox3.Controls.Add(Me.Cmd_Check_Connection)
        Me.GroupBox3.Location = New System.Drawing.Point(390, 320)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(380, 190)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.Text = "TAB Station Communication (POS.ini)"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(10, 26)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Station Type :"
        '
        'Cbo_Station_Type
        '
        Me.Cbo_Station_Type.Location = New System.Drawing.Point(200, 22)
        Me.Cbo_Station_Type.Name = "Cbo_Station_Type"
        Me.Cbo_Station_Type.Size = New System.Drawing.Size(160, 20)
        Me.Cbo_Station_Type.TabIndex = 32
        Me.Cbo_Station_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Listening Port :"
        '
        'Db_Port_No
        '
        Me.Db_Port_No.Location = New System.Drawing.Point(200, 52)
        Me.Db_Port_No.Name = "Db_Port_No"
        Me.Db_Port_No.Size = New System.Drawing.Size(160, 20)
        Me.Db_Port_No.TabIndex = 33
        Me.Db_Port_No.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 86)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Server IP :"
        '
        'Txt_SERVER_IP
        '
        Me.Txt_SERVER_IP.Location = New System.Drawing.Point(200, 82)
        Me.Txt_SERVER_IP.Name = "Txt_SERVER_IP"
        Me.Txt_SERVER_IP.Size = New System.Drawing.Size(160, 20)
        Me.Txt_SERVER_IP.TabIndex = 34
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 116)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Server Port :"
        '
        'DB_SERVER_PORT
        '
        Me.DB_SERVER_PORT.Location = New System.Drawing.Point(200, 112)
        Me.DB_SERVER_PORT.Name = "DB_SERVER_PORT"
        Me.DB_SERVER_PORT.Size = New System.Drawing.Size(160, 20)
        Me.DB_SERVER_PORT.TabIndex = 35
        Me.DB_SERVER_PORT.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'Cmd_Check_Connection
        '
        Me.Cmd_Check_Connection.Location = New System.Drawing.Point(10, 150)
        Me.Cmd_Check_Connection.Name = "Cmd_Check_Connection"
        Me.Cmd_Check_Connection.Size = New System.Drawing.Size(190, 28)
        Me.Cmd_Check_Connection.TabIndex = 36
        Me.Cmd_Check_Connection.Text = "Check Connection"
        Me.Cmd_Check_Connection.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Station_List
        '
        Me.Cmd_MB_Station_List.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_List.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_List.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Station_List.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Station_List.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Station_List.Location = New System.Drawing.Point(8, 440)
        Me.Cmd_MB_Station_List.Name = "Cmd_MB_Station_List"
        Me.Cmd_MB_Station_List.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_List.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_List.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_List.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Station_List.Radius = 10
        Me.Cmd_MB_Station_List.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Station_List.TabIndex = 37
        Me.Cmd_MB_Station_List.Text = "Station List"
        Me.Cmd_MB_Station_List.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Save_Para01
        '
        Me.Cmd_MB_Save_Para01.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para01.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Save_Para01.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Save_Para01.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Save_Para01.Location = New System.Drawing.Point(133, 440)
        Me.Cmd_MB_Save_Para01.Name = "Cmd_MB_Save_Para01"
        Me.Cmd_MB_Save_Para01.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para01.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para01.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para01.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para01.Radius = 10
        Me.Cmd_MB_Save_Para01.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Save_Para01.TabIndex = 38
        Me.Cmd_MB_Save_Para01.Text = "Save"
        Me.Cmd_MB_Save_Para01.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit_01
        '
        Me.Cmd_MB_Exit_01.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_01.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit_01.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit_01.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit_01.Location = New System.Drawing.Point(258, 440)
        Me.Cmd_MB_Exit_01.Name = "Cmd_MB_Exit_01"
        Me.Cmd_MB_Exit_01.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_01.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_01.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_01.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_01.Radius = 10
        Me.Cmd_MB_Exit_01.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Exit_01.TabIndex = 39
        Me.Cmd_MB_Exit_01.Text = "Exit"
        Me.Cmd_MB_Exit_01.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Pole Display Port :"
        '
        'Cbo_PoleDisplayCommPort
        '
        Me.Cbo_PoleDisplayCommPort.Location = New System.Drawing.Point(180, 14)
        Me.Cbo_PoleDisplayCommPort.Name = "Cbo_PoleDisplayCommPort"
        Me.Cbo_PoleDisplayCommPort.Size = New System.Drawing.Size(240, 20)
        Me.Cbo_PoleDisplayCommPort.TabIndex = 40
        Me.Cbo_PoleDisplayCommPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Port Setting :"
        '
        'Txt_PoleDisplayCommPort_Setting
        '
        Me.Txt_PoleDisplayCommPort_Setting.Location = New System.Drawing.Point(180, 44)
        Me.Txt_PoleDisplayCommPort_Setting.Name = "Txt_PoleDisplayCommPort_Setting"
        Me.Txt_PoleDisplayCommPort_Setting.Size = New System.Drawing.Size(240, 20)
        Me.Txt_PoleDisplayCommPort_Setting.TabIndex = 41
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Welcome Message 1 :"
        '
        'Txt_PoleDisplayWelcomeMessage1
        '
        Me.Txt_PoleDisplayWelcomeMessage1.Location = New System.Drawing.Point(180, 74)
        Me.Txt_PoleDisplayWelcomeMessage1.Name = "Txt_PoleDisplayWelcomeMessage1"
        Me.Txt_PoleDisplayWelcomeMessage1.Size = New System.Drawing.Size(240, 20)
        Me.Txt_PoleDisplayWelcomeMessage1.TabIndex = 42
        Me.Txt_PoleDisplayWelcomeMessage1.MaxLength = 20
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Welcome Message 2 :"
        '
        'Txt_PoleDisplayWelcomeMessage2
        '
        Me.Txt_PoleDisplayWelcomeMessage2.Location = New System.Drawing.Point(180, 104)
        Me.Txt_PoleDisplayWelcomeMessage2.Name = "Txt_PoleDisplayWelcomeMessage2"
        Me.Txt_PoleDisplayWelcomeMessage2.Size = New System.Drawing.Size(240, 20)
        Me.Txt_PoleDisplayWelcomeMessage2.TabIndex = 43
        Me.Txt_PoleDisplayWelcomeMessage2.MaxLength = 20
        '
        'Cmd_Test_Pole_Display
        '
        Me.Cmd_Test_Pole_Display.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Test_Pole_Display.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Test_Pole_Display.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Test_Pole_Display.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_Test_Pole_Display.ForeColor = System.Drawing.Color.White
        Me.Cmd_Test_Pole_Display.Location = New System.Drawing.Point(440, 14)
        Me.Cmd_Test_Pole_Display.Name = "Cmd_Test_Pole_Display"
        Me.Cmd_Test_Pole_Display.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Test_Pole_Display.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Test_Pole_Display.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Test_Pole_Display.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Test_Pole_Display.Radius = 10
        Me.Cmd_Test_Pole_Display.Size = New System.Drawing.Size(180, 45)
        Me.Cmd_Test_Pole_Display.TabIndex = 44
        Me.Cmd_Test_Pole_Display.Text = "Test Pole Display"
        Me.Cmd_Test_Pole_Display.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TAB_CALLER_SETTING)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 144)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(756, 250)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.Text = "Caller ID"
        '
        'TAB_CALLER_SETTING
        '
        Me.TAB_CALLER_SETTING.Controls.Add(Me.Line1)
        Me.TAB_CALLER_SETTING.Controls.Add(Me.Line2)
        Me.TAB_CALLER_SETTING.Controls.Add(Me.Line3)
        Me.TAB_CALLER_SETTING.Controls.Add(Me.Line4)
        Me.TAB_CALLER_SETTING.Controls.Add(Me.Line5)
        Me.TAB_CALLER_SETTING.Location = New System.Drawing.Point(10, 20)
        Me.TAB_CALLER_SETTING.Name = "TAB_CALLER_SETTING"
        Me.TAB_CALLER_SETTING.Size = New System.Drawing.Size(736, 220)
        Me.TAB_CALLER_SETTING.TabIndex = 46
        '
        'Line1
        '
        Me.Line1.Controls.Add(Me.lbl_Caption_LINE1)
        Me.Line1.Controls.Add(Me.LBL_Com_Port_No_LINE1)
        Me.Line1.Controls.Add(Me.Com_Port_No_LINE1)
        Me.Line1.Controls.Add(Me.LBL_Com_Port_Setting_LINE1)
        Me.Line1.Controls.Add(Me.Com_Port_Setting_LINE1)
        Me.Line1.Controls.Add(Me.LBL_CallerID_Command_LINE1)
        Me.Line1.Controls.Add(Me.CallerID_Command_LINE1)
        Me.Line1.Controls.Add(Me.Cmd_MB_Line1_TEST)
        Me.Line1.Location = New System.Drawing.Point(4, 22)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(728, 194)
        Me.Line1.TabIndex = 47
        Me.Line1.Text = "Line 1"
        '
        'lbl_Caption_LINE1
        '
        Me.lbl_Caption_LINE1.AutoSize = True
        Me.lbl_Caption_LINE1.Location = New System.Drawing.Point(10, 10)
        Me.lbl_Caption_LINE1.Name = "lbl_Caption_LINE1"
        Me.lbl_Caption_LINE1.Text = "Caller ID Line 1"
        Me.lbl_Caption_LINE1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'LBL_Com_Port_No_LINE1
        '
        Me.LBL_Com_Port_No_LINE1.AutoSize = True
        Me.LBL_Com_Port_No_LINE1.Location = New System.Drawing.Point(10, 40)
        Me.LBL_Com_Port_No_LINE1.Name = "LBL_Com_Port_No_LINE1"
        Me.LBL_Com_Port_No_LINE1.Text = "Com Port :"
        '
        'Com_Port_No_LINE1
        '
        Me.Com_Port_No_LINE1.Location = New System.Drawing.Point(160, 36)
        Me.Com_Port_No_LINE1.Name = "Com_Port_No_LINE1"
        Me.Com_Port_No_LINE1.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_No_LINE1.TabIndex = 48
        Me.Com_Port_No_LINE1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_Com_Port_Setting_LINE1
        '
        Me.LBL_Com_Port_Setting_LINE1.AutoSize = True
        Me.LBL_Com_Port_Setting_LINE1.Location = New System.Drawing.Point(10, 70)
        Me.LBL_Com_Port_Setting_LINE1.Name = "LBL_Com_Port_Setting_LINE1"
        Me.LBL_Com_Port_Setting_LINE1.Text = "Port Setting :"
        '
        'Com_Port_Setting_LINE1
        '
        Me.Com_Port_Setting_LINE1.Location = New System.Drawing.Point(160, 66)
        Me.Com_Port_Setting_LINE1.Name = "Com_Port_Setting_LINE1"
        Me.Com_Port_Setting_LINE1.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_Setting_LINE1.TabIndex = 49
        '
        'LBL_CallerID_Command_LINE1
        '
        Me.LBL_CallerID_Command_LINE1.AutoSize = True
        Me.LBL_CallerID_Command_LINE1.Location = New System.Drawing.Point(10, 100)
        Me.LBL_CallerID_Command_LINE1.Name = "LBL_CallerID_Command_LINE1"
        Me.LBL_CallerID_Command_LINE1.Text = "Caller ID Command :"
        '
        'CallerID_Command_LINE1
        '
        Me.CallerID_Command_LINE1.Location = New System.Drawing.Point(160, 96)
        Me.CallerID_Command_LINE1.Name = "CallerID_Command_LINE1"
        Me.CallerID_Command_LINE1.Size = New System.Drawing.Size(220, 20)
        Me.CallerID_Command_LINE1.TabIndex = 50
        '
        'Cmd_MB_Line1_TEST
        '
        Me.Cmd_MB_Line1_TEST.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line1_TEST.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line1_TEST.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Line1_TEST.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Line1_TEST.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Line1_TEST.Location = New System.Drawing.Point(400, 36)
        Me.Cmd_MB_Line1_TEST.Name = "Cmd_MB_Line1_TEST"
        Me.Cmd_MB_Line1_TEST.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line1_TEST.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line1_TEST.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line1_TEST.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line1_TEST.Radius = 10
        Me.Cmd_MB_Line1_TEST.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Line1_TEST.TabIndex = 51
        Me.Cmd_MB_Line1_TEST.Text = "Test"
        Me.Cmd_MB_Line1_TEST.UseVisualStyleBackColor = False
        '
        'Line2
        '
        Me.Line2.Controls.Add(Me.lbl_Caption_LINE2)
        Me.Line2.Controls.Add(Me.LBL_Com_Port_No_LINE2)
        Me.Line2.Controls.Add(Me.Com_Port_No_LINE2)
        Me.Line2.Controls.Add(Me.LBL_Com_Port_Setting_LINE2)
        Me.Line2.Controls.Add(Me.Com_Port_Setting_LINE2)
        Me.Line2.Controls.Add(Me.LBL_CallerID_Command_LINE2)
        Me.Line2.Controls.Add(Me.CallerID_Command_LINE2)
        Me.Line2.Controls.Add(Me.Cmd_MB_Line2_TEST)
        Me.Line2.Location = New System.Drawing.Point(4, 22)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(728, 194)
        Me.Line2.TabIndex = 52
        Me.Line2.Text = "Line 2"
        '
        'lbl_Caption_LINE2
        '
        Me.lbl_Caption_LINE2.AutoSize = True
        Me.lbl_Caption_LINE2.Location = New System.Drawing.Point(10, 10)
        Me.lbl_Caption_LINE2.Name = "lbl_Caption_LINE2"
        Me.lbl_Caption_LINE2.Text = "Caller ID Line 2"
        Me.lbl_Caption_LINE2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'LBL_Com_Port_No_LINE2
        '
        Me.LBL_Com_Port_No_LINE2.AutoSize = True
        Me.LBL_Com_Port_No_LINE2.Location = New System.Drawing.Point(10, 40)
        Me.LBL_Com_Port_No_LINE2.Name = "LBL_Com_Port_No_LINE2"
        Me.LBL_Com_Port_No_LINE2.Text = "Com Port :"
        '
        'Com_Port_No_LINE2
        '
        Me.Com_Port_No_LINE2.Location = New System.Drawing.Point(160, 36)
        Me.Com_Port_No_LINE2.Name = "Com_Port_No_LINE2"
        Me.Com_Port_No_LINE2.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_No_LINE2.TabIndex = 53
        Me.Com_Port_No_LINE2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_Com_Port_Setting_LINE2
        '
        Me.LBL_Com_Port_Setting_LINE2.AutoSize = True
        Me.LBL_Com_Port_Setting_LINE2.Location = New System.Drawing.Point(10, 70)
        Me.LBL_Com_Port_Setting_LINE2.Name = "LBL_Com_Port_Setting_LINE2"
        Me.LBL_Com_Port_Setting_LINE2.Text = "Port Setting :"
        '
        'Com_Port_Setting_LINE2
        '
        Me.Com_Port_Setting_LINE2.Location = New System.Drawing.Point(160, 66)
        Me.Com_Port_Setting_LINE2.Name = "Com_Port_Setting_LINE2"
        Me.Com_Port_Setting_LINE2.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_Setting_LINE2.TabIndex = 54
        '
        'LBL_CallerID_Command_LINE2
        '
        Me.LBL_CallerID_Command_LINE2.AutoSize = True
        Me.LBL_CallerID_Command_LINE2.Location = New System.Drawing.Point(10, 100)
        Me.LBL_CallerID_Command_LINE2.Name = "LBL_CallerID_Command_LINE2"
        Me.LBL_CallerID_Command_LINE2.Text = "Caller ID Command :"
        '
        'CallerID_Command_LINE2
        '
        Me.CallerID_Command_LINE2.Location = New System.Drawing.Point(160, 96)
        Me.CallerID_Command_LINE2.Name = "CallerID_Command_LINE2"
        Me.CallerID_Command_LINE2.Size = New System.Drawing.Size(220, 20)
        Me.CallerID_Command_LINE2.TabIndex = 55
        '
        'Cmd_MB_Line2_TEST
        '
        Me.Cmd_MB_Line2_TEST.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line2_TEST.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line2_TEST.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Line2_TEST.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Line2_TEST.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Line2_TEST.Location = New System.Drawing.Point(400, 36)
        Me.Cmd_MB_Line2_TEST.Name = "Cmd_MB_Line2_TEST"
        Me.Cmd_MB_Line2_TEST.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line2_TEST.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line2_TEST.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line2_TEST.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line2_TEST.Radius = 10
        Me.Cmd_MB_Line2_TEST.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Line2_TEST.TabIndex = 56
        Me.Cmd_MB_Line2_TEST.Text = "Test"
        Me.Cmd_MB_Line2_TEST.UseVisualStyleBackColor = False
        '
        'Line3
        '
        Me.Line3.Controls.Add(Me.lbl_Caption_LINE3)
        Me.Line3.Controls.Add(Me.LBL_Com_Port_No_LINE3)
        Me.Line3.Controls.Add(Me.Com_Port_No_LINE3)
        Me.Line3.Controls.Add(Me.LBL_Com_Port_Setting_LINE3)
        Me.Line3.Controls.Add(Me.Com_Port_Setting_LINE3)
        Me.Line3.Controls.Add(Me.LBL_CallerID_Command_LINE3)
        Me.Line3.Controls.Add(Me.CallerID_Command_LINE3)
        Me.Line3.Controls.Add(Me.Cmd_MB_Line3_TEST)
        Me.Line3.Location = New System.Drawing.Point(4, 22)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(728, 194)
        Me.Line3.TabIndex = 57
        Me.Line3.Text = "Line 3"
        '
        'lbl_Caption_LINE3
        '
        Me.lbl_Caption_LINE3.AutoSize = True
        Me.lbl_Caption_LINE3.Location = New System.Drawing.Point(10, 10)
        Me.lbl_Caption_LINE3.Name = "lbl_Caption_LINE3"
        Me.lbl_Caption_LINE3.Text = "Caller ID Line 3"
        Me.lbl_Caption_LINE3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'LBL_Com_Port_No_LINE3
        '
        Me.LBL_Com_Port_No_LINE3.AutoSize = True
        Me.LBL_Com_Port_No_LINE3.Location = New System.Drawing.Point(10, 40)
        Me.LBL_Com_Port_No_LINE3.Name = "LBL_Com_Port_No_LINE3"
        Me.LBL_Com_Port_No_LINE3.Text = "Com Port :"
        '
        'Com_Port_No_LINE3
        '
        Me.Com_Port_No_LINE3.Location = New System.Drawing.Point(160, 36)
        Me.Com_Port_No_LINE3.Name = "Com_Port_No_LINE3"
        Me.Com_Port_No_LINE3.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_No_LINE3.TabIndex = 58
        Me.Com_Port_No_LINE3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_Com_Port_Setting_LINE3
        '
        Me.LBL_Com_Port_Setting_LINE3.AutoSize = True
        Me.LBL_Com_Port_Setting_LINE3.Location = New System.Drawing.Point(10, 70)
        Me.LBL_Com_Port_Setting_LINE3.Name = "LBL_Com_Port_Setting_LINE3"
        Me.LBL_Com_Port_Setting_LINE3.Text = "Port Setting :"
        '
        'Com_Port_Setting_LINE3
        '
        Me.Com_Port_Setting_LINE3.Location = New System.Drawing.Point(160, 66)
        Me.Com_Port_Setting_LINE3.Name = "Com_Port_Setting_LINE3"
        Me.Com_Port_Setting_LINE3.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_Setting_LINE3.TabIndex = 59
        '
        'LBL_CallerID_Command_LINE3
        '
        Me.LBL_CallerID_Command_LINE3.AutoSize = True
        Me.LBL_CallerID_Command_LINE3.Location = New System.Drawing.Point(10, 100)
        Me.LBL_CallerID_Command_LINE3.Name = "LBL_CallerID_Command_LINE3"
        Me.LBL_CallerID_Command_LINE3.Text = "Caller ID Command :"
        '
        'CallerID_Command_LINE3
        '
        Me.CallerID_Command_LINE3.Location = New System.Drawing.Point(160, 96)
        Me.CallerID_Command_LINE3.Name = "CallerID_Command_LINE3"
        Me.CallerID_Command_LINE3.Size = New System.Drawing.Size(220, 20)
        Me.CallerID_Command_LINE3.TabIndex = 60
        '
        'Cmd_MB_Line3_TEST
        '
        Me.Cmd_MB_Line3_TEST.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line3_TEST.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line3_TEST.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Line3_TEST.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Line3_TEST.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Line3_TEST.Location = New System.Drawing.Point(400, 36)
        Me.Cmd_MB_Line3_TEST.Name = "Cmd_MB_Line3_TEST"
        Me.Cmd_MB_Line3_TEST.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line3_TEST.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line3_TEST.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line3_TEST.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line3_TEST.Radius = 10
        Me.Cmd_MB_Line3_TEST.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Line3_TEST.TabIndex = 61
        Me.Cmd_MB_Line3_TEST.Text = "Test"
        Me.Cmd_MB_Line3_TEST.UseVisualStyleBackColor = False
        '
        'Line4
        '
        Me.Line4.Controls.Add(Me.lbl_Caption_LINE4)
        Me.Line4.Controls.Add(Me.LBL_Com_Port_No_LINE4)
        Me.Line4.Controls.Add(Me.Com_Port_No_LINE4)
        Me.Line4.Controls.Add(Me.LBL_Com_Port_Setting_LINE4)
        Me.Line4.Controls.Add(Me.Com_Port_Setting_LINE4)
        Me.Line4.Controls.Add(Me.LBL_CallerID_Command_LINE4)
        Me.Line4.Controls.Add(Me.CallerID_Command_LINE4)
        Me.Line4.Controls.Add(Me.Cmd_MB_Line4_TEST)
        Me.Line4.Location = New System.Drawing.Point(4, 22)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(728, 194)
        Me.Line4.TabIndex = 62
        Me.Line4.Text = "Line 4"
        '
        'lbl_Caption_LINE4
        '
        Me.lbl_Caption_LINE4.AutoSize = True
        Me.lbl_Caption_LINE4.Location = New System.Drawing.Point(10, 10)
        Me.lbl_Caption_LINE4.Name = "lbl_Caption_LINE4"
        Me.lbl_Caption_LINE4.Text = "Caller ID Line 4"
        Me.lbl_Caption_LINE4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'LBL_Com_Port_No_LINE4
        '
        Me.LBL_Com_Port_No_LINE4.AutoSize = True
        Me.LBL_Com_Port_No_LINE4.Location = New System.Drawing.Point(10, 40)
        Me.LBL_Com_Port_No_LINE4.Name = "LBL_Com_Port_No_LINE4"
        Me.LBL_Com_Port_No_LINE4.Text = "Com Port :"
        '
        'Com_Port_No_LINE4
        '
        Me.Com_Port_No_LINE4.Location = New System.Drawing.Point(160, 36)
        Me.Com_Port_No_LINE4.Name = "Com_Port_No_LINE4"
        Me.Com_Port_No_LINE4.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_No_LINE4.TabIndex = 63
        Me.Com_Port_No_LINE4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_Com_Port_Setting_LINE4
        '
        Me.LBL_Com_Port_Setting_LINE4.AutoSize = True
        Me.LBL_Com_Port_Setting_LINE4.Location = New System.Drawing.Point(10, 70)
        Me.LBL_Com_Port_Setting_LINE4.Name = "LBL_Com_Port_Setting_LINE4"
        Me.LBL_Com_Port_Setting_LINE4.Text = "Port Setting :"
        '
        'Com_Port_Setting_LINE4
        '
        Me.Com_Port_Setting_LINE4.Location = New System.Drawing.Point(160, 66)
        Me.Com_Port_Setting_LINE4.Name = "Com_Port_Setting_LINE4"
        Me.Com_Port_Setting_LINE4.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_Setting_LINE4.TabIndex = 64
        '
        'LBL_CallerID_Command_LINE4
        '
        Me.LBL_CallerID_Command_LINE4.AutoSize = True
        Me.LBL_CallerID_Command_LINE4.Location = New System.Drawing.Point(10, 100)
        Me.LBL_CallerID_Command_LINE4.Name = "LBL_CallerID_Command_LINE4"
        Me.LBL_CallerID_Command_LINE4.Text = "Caller ID Command :"
        '
        'CallerID_Command_LINE4
        '
        Me.CallerID_Command_LINE4.Location = New System.Drawing.Point(160, 96)
        Me.CallerID_Command_LINE4.Name = "CallerID_Command_LINE4"
        Me.CallerID_Command_LINE4.Size = New System.Drawing.Size(220, 20)
        Me.CallerID_Command_LINE4.TabIndex = 65
        '
        'Cmd_MB_Line4_TEST
        '
        Me.Cmd_MB_Line4_TEST.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line4_TEST.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line4_TEST.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Line4_TEST.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Line4_TEST.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Line4_TEST.Location = New System.Drawing.Point(400, 36)
        Me.Cmd_MB_Line4_TEST.Name = "Cmd_MB_Line4_TEST"
        Me.Cmd_MB_Line4_TEST.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line4_TEST.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line4_TEST.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line4_TEST.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line4_TEST.Radius = 10
        Me.Cmd_MB_Line4_TEST.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Line4_TEST.TabIndex = 66
        Me.Cmd_MB_Line4_TEST.Text = "Test"
        Me.Cmd_MB_Line4_TEST.UseVisualStyleBackColor = False
        '
        'Line5
        '
        Me.Line5.Controls.Add(Me.lbl_Caption_LINE5)
        Me.Line5.Controls.Add(Me.LBL_Com_Port_No_LINE5)
        Me.Line5.Controls.Add(Me.Com_Port_No_LINE5)
        Me.Line5.Controls.Add(Me.LBL_Com_Port_Setting_LINE5)
        Me.Line5.Controls.Add(Me.Com_Port_Setting_LINE5)
        Me.Line5.Controls.Add(Me.LBL_CallerID_Command_LINE5)
        Me.Line5.Controls.Add(Me.CallerID_Command_LINE5)
        Me.Line5.Controls.Add(Me.Cmd_MB_Line5_TEST)
        Me.Line5.Location = New System.Drawing.Point(4, 22)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(728, 194)
        Me.Line5.TabIndex = 67
        Me.Line5.Text = "Line 5"
        '
        'lbl_Caption_LINE5
        '
        Me.lbl_Caption_LINE5.AutoSize = True
        Me.lbl_Caption_LINE5.Location = New System.Drawing.Point(10, 10)
        Me.lbl_Caption_LINE5.Name = "lbl_Caption_LINE5"
        Me.lbl_Caption_LINE5.Text = "Caller ID Line 5"
        Me.lbl_Caption_LINE5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'LBL_Com_Port_No_LINE5
        '
        Me.LBL_Com_Port_No_LINE5.AutoSize = True
        Me.LBL_Com_Port_No_LINE5.Location = New System.Drawing.Point(10, 40)
        Me.LBL_Com_Port_No_LINE5.Name = "LBL_Com_Port_No_LINE5"
        Me.LBL_Com_Port_No_LINE5.Text = "Com Port :"
        '
        'Com_Port_No_LINE5
        '
        Me.Com_Port_No_LINE5.Location = New System.Drawing.Point(160, 36)
        Me.Com_Port_No_LINE5.Name = "Com_Port_No_LINE5"
        Me.Com_Port_No_LINE5.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_No_LINE5.TabIndex = 68
        Me.Com_Port_No_LINE5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_Com_Port_Setting_LINE5
        '
        Me.LBL_Com_Port_Setting_LINE5.AutoSize = True
        Me.LBL_Com_Port_Setting_LINE5.Location = New System.Drawing.Point(10, 70)
        Me.LBL_Com_Port_Setting_LINE5.Name = "LBL_Com_Port_Setting_LINE5"
        Me.LBL_Com_Port_Setting_LINE5.Text = "Port Setting :"
        '
        'Com_Port_Setting_LINE5
        '
        Me.Com_Port_Setting_LINE5.Location = New System.Drawing.Point(160, 66)
        Me.Com_Port_Setting_LINE5.Name = "Com_Port_Setting_LINE5"
        Me.Com_Port_Setting_LINE5.Size = New System.Drawing.Size(220, 20)
        Me.Com_Port_Setting_LINE5.TabIndex = 69
        '
        'LBL_CallerID_Command_LINE5
        '
        Me.LBL_CallerID_Command_LINE5.AutoSize = True
        Me.LBL_CallerID_Command_LINE5.Location = New System.Drawing.Point(10, 100)
        Me.LBL_CallerID_Command_LINE5.Name = "LBL_CallerID_Command_LINE5"
        Me.LBL_CallerID_Command_LINE5.Text = "Caller ID Command :"
        '
        'CallerID_Command_LINE5
        '
        Me.CallerID_Command_LINE5.Location = New System.Drawing.Point(160, 96)
        Me.CallerID_Command_LINE5.Name = "CallerID_Command_LINE5"
        Me.CallerID_Command_LINE5.Size = New System.Drawing.Size(220, 20)
        Me.CallerID_Command_LINE5.TabIndex = 70
        '
        'Cmd_MB_Line5_TEST
        '
        Me.Cmd_MB_Line5_TEST.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line5_TEST.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line5_TEST.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Line5_TEST.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Line5_TEST.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Line5_TEST.Location = New System.Drawing.Point(400, 36)
        Me.Cmd_MB_Line5_TEST.Name = "Cmd_MB_Line5_TEST"
        Me.Cmd_MB_Line5_TEST.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line5_TEST.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line5_TEST.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line5_TEST.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Line5_TEST.Radius = 10
        Me.Cmd_MB_Line5_TEST.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Line5_TEST.TabIndex = 71
        Me.Cmd_MB_Line5_TEST.Text = "Test"
        Me.Cmd_MB_Line5_TEST.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Save_Para02
        '
        Me.Cmd_MB_Save_Para02.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para02.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Save_Para02.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Save_Para02.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Save_Para02.Location = New System.Drawing.Point(460, 480)
        Me.Cmd_MB_Save_Para02.Name = "Cmd_MB_Save_Para02"
        Me.Cmd_MB_Save_Para02.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para02.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para02.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para02.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Para02.Radius = 10
        Me.Cmd_MB_Save_Para02.Size = New System.Drawing.Size(150, 45)
        Me.Cmd_MB_Save_Para02.TabIndex = 72
        Me.Cmd_MB_Save_Para02.Text = "Save"
        Me.Cmd_MB_Save_Para02.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit_02
        '
        Me.Cmd_MB_Exit_02.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_02.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit_02.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit_02.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit_02.Location = New System.Drawing.Point(620, 480)
        Me.Cmd_MB_Exit_02.Name = "Cmd_MB_Exit_02"
        Me.Cmd_MB_Exit_02.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_02.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_02.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_02.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit_02.Radius = 10
        Me.Cmd_MB_Exit_02.Size = New System.Drawing.Size(150, 45)
        Me.Cmd_MB_Exit_02.TabIndex = 73
        Me.Cmd_MB_Exit_02.Text = "Exit"
        Me.Cmd_MB_Exit_02.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Txt_Email_ID)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Txt_PassWord)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txt_SMPT_Address)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Txt_Port_No)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Cbo_SSL)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Txt_To_Email_ID)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Txt_CC_Email_ID)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Txt_BCC_Email_ID)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Cbo_Send_Closing_Report)
        Me.GroupBox1.Controls.Add(Me.Cmd_Check_Email)
        Me.GroupBox1.Controls.Add(Me.Cmd_Remove_SMTP)
        Me.GroupBox1.Controls.Add(Me.MB_Cmd_SMTP_Details)
        Me.GroupBox1.Controls.Add(Me.Cmd_Mb_delete_Old_Pending_Email)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 420)
        Me.GroupBox1.TabIndex = 74
        Me.GroupBox1.Text = "Outgoing Email (SMTP)"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 28)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Email ID :"
        '
        'Txt_Email_ID
        '
        Me.Txt_Email_ID.Location = New System.Drawing.Point(170, 24)
        Me.Txt_Email_ID.Name = "Txt_Email_ID"
        Me.Txt_Email_ID.Size = New System.Drawing.Size(220, 20)
        Me.Txt_Email_ID.TabIndex = 75
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 58)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Password :"
        '
        'Txt_PassWord
        '
        Me.Txt_PassWord.Location = New System.Drawing.Point(170, 54)
        Me.Txt_PassWord.Name = "Txt_PassWord"
        Me.Txt_PassWord.Size = New System.Drawing.Size(220, 20)
        Me.Txt_PassWord.TabIndex = 76
        Me.Txt_PassWord.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 88)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "SMTP Address :"
        '
        'txt_SMPT_Address
        '
        Me.txt_SMPT_Address.Location = New System.Drawing.Point(170, 84)
        Me.txt_SMPT_Address.Name = "txt_SMPT_Address"
        Me.txt_SMPT_Address.Size = New System.Drawing.Size(220, 20)
        Me.txt_SMPT_Address.TabIndex = 77
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 118)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Port No :"
        '
        'Txt_Port_No
        '
        Me.Txt_Port_No.Location = New System.Drawing.Point(170, 114)
        Me.Txt_Port_No.Name = "Txt_Port_No"
        Me.Txt_Port_No.Size = New System.Drawing.Size(220, 20)
        Me.Txt_Port_No.TabIndex = 78
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 148)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "SSL :"
        '
        'Cbo_SSL
        '
        Me.Cbo_SSL.Location = New System.Drawing.Point(170, 144)
        Me.Cbo_SSL.Name = "Cbo_SSL"
        Me.Cbo_SSL.Size = New System.Drawing.Size(220, 20)
        Me.Cbo_SSL.TabIndex = 79
        Me.Cbo_SSL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 178)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "To Email ID :"
        '
        'Txt_To_Email_ID
        '
        Me.Txt_To_Email_ID.Location = New System.Drawing.Point(170, 174)
        Me.Txt_To_Email_ID.Name = "Txt_To_Email_ID"
        Me.Txt_To_Email_ID.Size = New System.Drawing.Size(220, 20)
        Me.Txt_To_Email_ID.TabIndex = 80
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 208)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "CC Email ID :"
        '
        'Txt_CC_Email_ID
        '
        Me.Txt_CC_Email_ID.Location = New System.Drawing.Point(170, 204)
        Me.Txt_CC_Email_ID.Name = "Txt_CC_Email_ID"
        Me.Txt_CC_Email_ID.Size = New System.Drawing.Size(220, 20)
        Me.Txt_CC_Email_ID.TabIndex = 81
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 238)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "BCC Email ID :"
        '
        'Txt_BCC_Email_ID
        '
        Me.Txt_BCC_Email_ID.Location = New System.Drawing.Point(170, 234)
        Me.Txt_BCC_Email_ID.Name = "Txt_BCC_Email_ID"
        Me.Txt_BCC_Email_ID.Size = New System.Drawing.Size(220, 20)
        Me.Txt_BCC_Email_ID.TabIndex = 82
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 268)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Send Closing Report :"
        '
        'Cbo_Send_Closing_Report
        '
        Me.Cbo_Send_Closing_Report.Location = New System.Drawing.Point(170, 264)
        Me.Cbo_Send_Closing_Report.Name = "Cbo_Send_Closing_Report"
        Me.Cbo_Send_Closing_Report.Size = New System.Drawing.Size(220, 20)
        Me.Cbo_Send_Closing_Report.TabIndex = 83
        Me.Cbo_Send_Closing_Report.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Cmd_Check_Email
        '
        Me.Cmd_Check_Email.Location = New System.Drawing.Point(10, 300)
        Me.Cmd_Check_Email.Name = "Cmd_Check_Email"
        Me.Cmd_Check_Email.Size = New System.Drawing.Size(185, 30)
        Me.Cmd_Check_Email.TabIndex = 84
        Me.Cmd_Check_Email.Text = "Check && Save"
        Me.Cmd_Check_Email.UseVisualStyleBackColor = True
        '
        'Cmd_Remove_SMTP
        '
        Me.Cmd_Remove_SMTP.Location = New System.Drawing.Point(205, 300)
        Me.Cmd_Remove_SMTP.Name = "Cmd_Remove_SMTP"
        Me.Cmd_Remove_SMTP.Size = New System.Drawing.Size(185, 30)
        Me.Cmd_Remove_SMTP.TabIndex = 85
        Me.Cmd_Remove_SMTP.Text = "Remove SMTP"
        Me.Cmd_Remove_SMTP.UseVisualStyleBackColor = True
        '
        'MB_Cmd_SMTP_Details
        '
        Me.MB_Cmd_SMTP_Details.BaseColor = System.Drawing.Color.Indigo
        Me.MB_Cmd_SMTP_Details.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.MB_Cmd_SMTP_Details.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Cmd_SMTP_Details.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.MB_Cmd_SMTP_Details.ForeColor = System.Drawing.Color.White
        Me.MB_Cmd_SMTP_Details.Location = New System.Drawing.Point(10, 345)
        Me.MB_Cmd_SMTP_Details.Name = "MB_Cmd_SMTP_Details"
        Me.MB_Cmd_SMTP_Details.OnColor = System.Drawing.Color.Indigo
        Me.MB_Cmd_SMTP_Details.OnStrokeColor = System.Drawing.Color.Indigo
        Me.MB_Cmd_SMTP_Details.PressColor = System.Drawing.Color.Indigo
        Me.MB_Cmd_SMTP_Details.PressStrokeColor = System.Drawing.Color.Indigo
        Me.MB_Cmd_SMTP_Details.Radius = 10
        Me.MB_Cmd_SMTP_Details.Size = New System.Drawing.Size(185, 45)
        Me.MB_Cmd_SMTP_Details.TabIndex = 86
        Me.MB_Cmd_SMTP_Details.Text = "SMTP Details"
        Me.MB_Cmd_SMTP_Details.UseVisualStyleBackColor = False
        '
        'Cmd_Mb_delete_Old_Pending_Email
        '
        Me.Cmd_Mb_delete_Old_Pending_Email.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_delete_Old_Pending_Email.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_delete_Old_Pending_Email.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_delete_Old_Pending_Email.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_Mb_delete_Old_Pending_Email.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_delete_Old_Pending_Email.Location = New System.Drawing.Point(205, 345)
        Me.Cmd_Mb_delete_Old_Pending_Email.Name = "Cmd_Mb_delete_Old_Pending_Email"
        Me.Cmd_Mb_delete_Old_Pending_Email.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_delete_Old_Pending_Email.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_delete_Old_Pending_Email.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_delete_Old_Pending_Email.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_delete_Old_Pending_Email.Radius = 10
        Me.Cmd_Mb_delete_Old_Pending_Email.Size = New System.Drawing.Size(185, 45)
        Me.Cmd_Mb_delete_Old_Pending_Email.TabIndex = 87
        Me.Cmd_Mb_delete_Old_Pending_Email.Text = "Delete Pending Email"
        Me.Cmd_Mb_delete_Old_Pending_Email.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.Cbo_Send_Cashier_Closing)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.Cbo_Send_Item_Summary)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.Cbo_Send_Deleted_Items)
        Me.Panel2.Controls.Add(Me.Label46)
        Me.Panel2.Controls.Add(Me.Cbo_Send_Service_Summary)
        Me.Panel2.Controls.Add(Me.Label45)
        Me.Panel2.Controls.Add(Me.Cbo_Send_Consolidated_Sale_Summary)
        Me.Panel2.Controls.Add(Me.Cmd_MN_Save_Send_Detail)
        Me.Panel2.Location = New System.Drawing.Point(420, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(350, 420)
        Me.Panel2.TabIndex = 88
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 10)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Reports sent by Email"
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 44)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Cashier Closing :"
        '
        'Cbo_Send_Cashier_Closing
        '
        Me.Cbo_Send_Cashier_Closing.Location = New System.Drawing.Point(160, 40)
        Me.Cbo_Send_Cashier_Closing.Name = "Cbo_Send_Cashier_Closing"
        Me.Cbo_Send_Cashier_Closing.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_Send_Cashier_Closing.TabIndex = 89
        Me.Cbo_Send_Cashier_Closing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 80)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Item Summary :"
        '
        'Cbo_Send_Item_Summary
        '
        Me.Cbo_Send_Item_Summary.Location = New System.Drawing.Point(160, 76)
        Me.Cbo_Send_Item_Summary.Name = "Cbo_Send_Item_Summary"
        Me.Cbo_Send_Item_Summary.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_Send_Item_Summary.TabIndex = 90
        Me.Cbo_Send_Item_Summary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 116)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Deleted Items :"
        '
        'Cbo_Send_Deleted_Items
        '
        Me.Cbo_Send_Deleted_Items.Location = New System.Drawing.Point(160, 112)
        Me.Cbo_Send_Deleted_Items.Name = "Cbo_Send_Deleted_Items"
        Me.Cbo_Send_Deleted_Items.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_Send_Deleted_Items.TabIndex = 91
        Me.Cbo_Send_Deleted_Items.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(10, 152)
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "Service Summary :"
        '
        'Cbo_Send_Service_Summary
        '
        Me.Cbo_Send_Service_Summary.Location = New System.Drawing.Point(160, 148)
        Me.Cbo_Send_Service_Summary.Name = "Cbo_Send_Service_Summary"
        Me.Cbo_Send_Service_Summary.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_Send_Service_Summary.TabIndex = 92
        Me.Cbo_Send_Service_Summary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(10, 188)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "Consolidated Sale :"
        '
        'Cbo_Send_Consolidated_Sale_Summary
        '
        Me.Cbo_Send_Consolidated_Sale_Summary.Location = New System.Drawing.Point(160, 184)
        Me.Cbo_Send_Consolidated_Sale_Summary.Name = "Cbo_Send_Consolidated_Sale_Summary"
        Me.Cbo_Send_Consolidated_Sale_Summary.Size = New System.Drawing.Size(180, 20)
        Me.Cbo_Send_Consolidated_Sale_Summary.TabIndex = 93
        Me.Cbo_Send_Consolidated_Sale_Summary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Cmd_MN_Save_Send_Detail
        '
        Me.Cmd_MN_Save_Send_Detail.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MN_Save_Send_Detail.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MN_Save_Send_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MN_Save_Send_Detail.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MN_Save_Send_Detail.ForeColor = System.Drawing.Color.White
        Me.Cmd_MN_Save_Send_Detail.Location = New System.Drawing.Point(180, 240)
        Me.Cmd_MN_Save_Send_Detail.Name = "Cmd_MN_Save_Send_Detail"
        Me.Cmd_MN_Save_Send_Detail.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MN_Save_Send_Detail.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MN_Save_Send_Detail.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MN_Save_Send_Detail.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MN_Save_Send_Detail.Radius = 10
        Me.Cmd_MN_Save_Send_Detail.Size = New System.Drawing.Size(150, 45)
        Me.Cmd_MN_Save_Send_Detail.TabIndex = 94
        Me.Cmd_MN_Save_Send_Detail.Text = "Save"
        Me.Cmd_MN_Save_Send_Detail.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label35)
        Me.Panel3.Controls.Add(Me.db_PLU_ITEM_CD_START)
        Me.Panel3.Controls.Add(Me.Label36)
        Me.Panel3.Controls.Add(Me.Db_PLU_ITEM_CD_LENGTH)
        Me.Panel3.Controls.Add(Me.Label37)
        Me.Panel3.Controls.Add(Me.Db_PLU_AMOUNT_START)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.Db_PLU_AMOUNT_LENGTH)
        Me.Panel3.Location = New System.Drawing.Point(10, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(370, 200)
        Me.Panel3.TabIndex = 95
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 18)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "Item Code Start :"
        '
        'db_PLU_ITEM_CD_START
        '
        Me.db_PLU_ITEM_CD_START.Location = New System.Drawing.Point(180, 14)
        Me.db_PLU_ITEM_CD_START.Name = "db_PLU_ITEM_CD_START"
        Me.db_PLU_ITEM_CD_START.Size = New System.Drawing.Size(100, 20)
        Me.db_PLU_ITEM_CD_START.TabIndex = 96
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 48)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "Item Code Length :"
        '
        'Db_PLU_ITEM_CD_LENGTH
        '
        Me.Db_PLU_ITEM_CD_LENGTH.Location = New System.Drawing.Point(180, 44)
        Me.Db_PLU_ITEM_CD_LENGTH.Name = "Db_PLU_ITEM_CD_LENGTH"
        Me.Db_PLU_ITEM_CD_LENGTH.Size = New System.Drawing.Size(100, 20)
        Me.Db_PLU_ITEM_CD_LENGTH.TabIndex = 97
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(10, 78)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "Amount Start :"
        '
        'Db_PLU_AMOUNT_START
        '
        Me.Db_PLU_AMOUNT_START.Location = New System.Drawing.Point(180, 74)
        Me.Db_PLU_AMOUNT_START.Name = "Db_PLU_AMOUNT_START"
        Me.Db_PLU_AMOUNT_START.Size = New System.Drawing.Size(100, 20)
        Me.Db_PLU_AMOUNT_START.TabIndex = 98
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 108)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "Amount Length :"
        '
        'Db_PLU_AMOUNT_LENGTH
        '
        Me.Db_PLU_AMOUNT_LENGTH.Location = New System.Drawing.Point(180, 104)
        Me.Db_PLU_AMOUNT_LENGTH.Name = "Db_PLU_AMOUNT_LENGTH"
        Me.Db_PLU_AMOUNT_LENGTH.Size = New System.Drawing.Size(100, 20)
        Me.Db_PLU_AMOUNT_LENGTH.TabIndex = 99
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label69)
        Me.Panel8.Controls.Add(Me.Label72)
        Me.Panel8.Controls.Add(Me.Db_PLU_WEIGHT_START)
        Me.Panel8.Controls.Add(Me.Label71)
        Me.Panel8.Controls.Add(Me.Db_PLU_WEIGHT_LENGTH)
        Me.Panel8.Controls.Add(Me.Label68)
        Me.Panel8.Controls.Add(Me.Db_PLU_RATE_START)
        Me.Panel8.Controls.Add(Me.Label67)
        Me.Panel8.Controls.Add(Me.DB_PLU_RATE_LENGTH)
        Me.Panel8.Location = New System.Drawing.Point(390, 10)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(380, 200)
        Me.Panel8.TabIndex = 100
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(10, 10)
        Me.Label69.Name = "Label69"
        Me.Label69.Text = "Weight and Rate in the Bar Code"
        Me.Label69.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(10, 38)
        Me.Label72.Name = "Label72"
        Me.Label72.Text = "Weight Start :"
        '
        'Db_PLU_WEIGHT_START
        '
        Me.Db_PLU_WEIGHT_START.Location = New System.Drawing.Point(180, 34)
        Me.Db_PLU_WEIGHT_START.Name = "Db_PLU_WEIGHT_START"
        Me.Db_PLU_WEIGHT_START.Size = New System.Drawing.Size(100, 20)
        Me.Db_PLU_WEIGHT_START.TabIndex = 101
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(10, 68)
        Me.Label71.Name = "Label71"
        Me.Label71.Text = "Weight Length :"
        '
        'Db_PLU_WEIGHT_LENGTH
        '
        Me.Db_PLU_WEIGHT_LENGTH.Location = New System.Drawing.Point(180, 64)
        Me.Db_PLU_WEIGHT_LENGTH.Name = "Db_PLU_WEIGHT_LENGTH"
        Me.Db_PLU_WEIGHT_LENGTH.Size = New System.Drawing.Size(100, 20)
        Me.Db_PLU_WEIGHT_LENGTH.TabIndex = 102
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(10, 98)
        Me.Label68.Name = "Label68"
        Me.Label68.Text = "Rate Start :"
        '
        'Db_PLU_RATE_START
        '
        Me.Db_PLU_RATE_START.Location = New System.Drawing.Point(180, 94)
        Me.Db_PLU_RATE_START.Name = "Db_PLU_RATE_START"
        Me.Db_PLU_RATE_START.Size = New System.Drawing.Size(100, 20)
        Me.Db_PLU_RATE_START.TabIndex = 103
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(10, 128)
        Me.Label67.Name = "Label67"
        Me.Label67.Text = "Rate Length :"
        '
        'DB_PLU_RATE_LENGTH
        '
        Me.DB_PLU_RATE_LENGTH.Location = New System.Drawing.Point(180, 124)
        Me.DB_PLU_RATE_LENGTH.Name = "DB_PLU_RATE_LENGTH"
        Me.DB_PLU_RATE_LENGTH.Size = New System.Drawing.Size(100, 20)
        Me.DB_PLU_RATE_LENGTH.TabIndex = 104
        '
        't
        '
        Me.t.BaseColor = System.Drawing.Color.Indigo
        Me.t.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.t.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.t.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.t.ForeColor = System.Drawing.Color.White
        Me.t.Location = New System.Drawing.Point(390, 220)
        Me.t.Name = "t"
        Me.t.OnColor = System.Drawing.Color.Indigo
        Me.t.OnStrokeColor = System.Drawing.Color.Indigo
        Me.t.PressColor = System.Drawing.Color.Indigo
        Me.t.PressStrokeColor = System.Drawing.Color.Indigo
        Me.t.Radius = 10
        Me.t.Size = New System.Drawing.Size(180, 45)
        Me.t.TabIndex = 105
        Me.t.Text = "Save PLU Settings"
        Me.t.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Test
        '
        Me.Cmd_MB_Test.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Test.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Test.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Test.Location = New System.Drawing.Point(580, 220)
        Me.Cmd_MB_Test.Name = "Cmd_MB_Test"
        Me.Cmd_MB_Test.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.Radius = 10
        Me.Cmd_MB_Test.Size = New System.Drawing.Size(150, 45)
        Me.Cmd_MB_Test.TabIndex = 106
        Me.Cmd_MB_Test.Text = "Test PLU"
        Me.Cmd_MB_Test.UseVisualStyleBackColor = False
        '
        'Grp_Weighing_Scale
        '
        Me.Grp_Weighing_Scale.Controls.Add(Me.Label59)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Label63)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Cbo_WS_Brand_Name)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Label61)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Cbo_WS_Auto_Com_Port)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Label60)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Txt_WS_Auto_Com_String)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Label62)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Txt_WS_Auto_Received_String)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Cmd_MB_Weighing_Scale_Parameters)
        Me.Grp_Weighing_Scale.Controls.Add(Me.Cmd_MB_Rongta_Settings)
        Me.Grp_Weighing_Scale.Location = New System.Drawing.Point(10, 280)
        Me.Grp_Weighing_Scale.Name = "Grp_Weighing_Scale"
        Me.Grp_Weighing_Scale.Size = New System.Drawing.Size(756, 200)
        Me.Grp_Weighing_Scale.TabIndex = 107
        Me.Grp_Weighing_Scale.Text = "Weighing Scale"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(10, 20)
        Me.Label59.Name = "Label59"
        Me.Label59.Text = "A scale that sends its weight on its own, on this station's port"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(10, 50)
        Me.Label63.Name = "Label63"
        Me.Label63.Text = "Brand :"
        '
        'Cbo_WS_Brand_Name
        '
        Me.Cbo_WS_Brand_Name.Location = New System.Drawing.Point(180, 46)
        Me.Cbo_WS_Brand_Name.Name = "Cbo_WS_Brand_Name"
        Me.Cbo_WS_Brand_Name.Size = New System.Drawing.Size(220, 20)
        Me.Cbo_WS_Brand_Name.TabIndex = 108
        Me.Cbo_WS_Brand_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(10, 84)
        Me.Label61.Name = "Label61"
        Me.Label61.Text = "Com Port :"
        '
        'Cbo_WS_Auto_Com_Port
        '
        Me.Cbo_WS_Auto_Com_Port.Location = New System.Drawing.Point(180, 80)
        Me.Cbo_WS_Auto_Com_Port.Name = "Cbo_WS_Auto_Com_Port"
        Me.Cbo_WS_Auto_Com_Port.Size = New System.Drawing.Size(220, 20)
        Me.Cbo_WS_Auto_Com_Port.TabIndex = 109
        Me.Cbo_WS_Auto_Com_Port.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(10, 118)
        Me.Label60.Name = "Label60"
        Me.Label60.Text = "Port Setting :"
        '
        'Txt_WS_Auto_Com_String
        '
        Me.Txt_WS_Auto_Com_String.Location = New System.Drawing.Point(180, 114)
        Me.Txt_WS_Auto_Com_String.Name = "Txt_WS_Auto_Com_String"
        Me.Txt_WS_Auto_Com_String.Size = New System.Drawing.Size(220, 20)
        Me.Txt_WS_Auto_Com_String.TabIndex = 110
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(10, 152)
        Me.Label62.Name = "Label62"
        Me.Label62.Text = "Text Before Weight :"
        '
        'Txt_WS_Auto_Received_String
        '
        Me.Txt_WS_Auto_Received_String.Location = New System.Drawing.Point(180, 148)
        Me.Txt_WS_Auto_Received_String.Name = "Txt_WS_Auto_Received_String"
        Me.Txt_WS_Auto_Received_String.Size = New System.Drawing.Size(220, 20)
        Me.Txt_WS_Auto_Received_String.TabIndex = 111
        '
        'Cmd_MB_Weighing_Scale_Parameters
        '
        Me.Cmd_MB_Weighing_Scale_Parameters.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Weighing_Scale_Parameters.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Weighing_Scale_Parameters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Weighing_Scale_Parameters.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Weighing_Scale_Parameters.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Weighing_Scale_Parameters.Location = New System.Drawing.Point(410, 46)
        Me.Cmd_MB_Weighing_Scale_Parameters.Name = "Cmd_MB_Weighing_Scale_Parameters"
        Me.Cmd_MB_Weighing_Scale_Parameters.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Weighing_Scale_Parameters.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Weighing_Scale_Parameters.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Weighing_Scale_Parameters.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Weighing_Scale_Parameters.Radius = 10
        Me.Cmd_MB_Weighing_Scale_Parameters.Size = New System.Drawing.Size(165, 45)
        Me.Cmd_MB_Weighing_Scale_Parameters.TabIndex = 112
        Me.Cmd_MB_Weighing_Scale_Parameters.Text = "Save Scale Settings"
        Me.Cmd_MB_Weighing_Scale_Parameters.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Rongta_Settings
        '
        Me.Cmd_MB_Rongta_Settings.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Rongta_Settings.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Rongta_Settings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Rongta_Settings.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Rongta_Settings.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Rongta_Settings.Location = New System.Drawing.Point(585, 46)
        Me.Cmd_MB_Rongta_Settings.Name = "Cmd_MB_Rongta_Settings"
        Me.Cmd_MB_Rongta_Settings.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Rongta_Settings.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Rongta_Settings.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Rongta_Settings.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Rongta_Settings.Radius = 10
        Me.Cmd_MB_Rongta_Settings.Size = New System.Drawing.Size(165, 45)
        Me.Cmd_MB_Rongta_Settings.TabIndex = 113
        Me.Cmd_MB_Rongta_Settings.Text = "RONGTA Scale"
        Me.Cmd_MB_Rongta_Settings.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.GroupBox5)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.GroupBox6)
        Me.Panel4.Controls.Add(Me.Panel7)
        Me.Panel4.Controls.Add(Me.Cmd_Web_Settings)
        Me.Panel4.Controls.Add(Me.Cmd_Web_Stations_Settings)
        Me.Panel4.Controls.Add(Me.Cmd_MB_Save_Other_Settings)
        Me.Panel4.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(776, 535)
        Me.Panel4.TabIndex = 114
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label44)
        Me.GroupBox5.Controls.Add(Me.DB_MESS_MBR)
        Me.GroupBox5.Controls.Add(Me.Label70)
        Me.GroupBox5.Controls.Add(Me.Cbo_MESS_RPB)
        Me.GroupBox5.Controls.Add(Me.db_MESS_RPB)
        Me.GroupBox5.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(370, 110)
        Me.GroupBox5.TabIndex = 115
        Me.GroupBox5.Text = "Monthly Bills"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(10, 28)
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "Matured Bill Days :"
        '
        'DB_MESS_MBR
        '
        Me.DB_MESS_MBR.Location = New System.Drawing.Point(210, 24)
        Me.DB_MESS_MBR.Name = "DB_MESS_MBR"
        Me.DB_MESS_MBR.Size = New System.Drawing.Size(150, 20)
        Me.DB_MESS_MBR.TabIndex = 116
        Me.DB_MESS_MBR.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(10, 58)
        Me.Label70.Name = "Label70"
        Me.Label70.Text = "Pending Bill Reminder :"
        '
        'Cbo_MESS_RPB
        '
        Me.Cbo_MESS_RPB.Location = New System.Drawing.Point(210, 54)
        Me.Cbo_MESS_RPB.Name = "Cbo_MESS_RPB"
        Me.Cbo_MESS_RPB.Size = New System.Drawing.Size(150, 20)
        Me.Cbo_MESS_RPB.TabIndex = 117
        Me.Cbo_MESS_RPB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'db_MESS_RPB
        '
        Me.db_MESS_RPB.Location = New System.Drawing.Point(370, 60)
        Me.db_MESS_RPB.Name = "db_MESS_RPB"
        Me.db_MESS_RPB.Size = New System.Drawing.Size(50, 20)
        Me.db_MESS_RPB.TabIndex = 118
        Me.db_MESS_RPB.Visible = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label47)
        Me.Panel5.Controls.Add(Me.Cbo_StockDisplay_BO)
        Me.Panel5.Location = New System.Drawing.Point(10, 130)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(370, 44)
        Me.Panel5.TabIndex = 119
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(10, 14)
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "Stock Display (Back Office) :"
        '
        'Cbo_StockDisplay_BO
        '
        Me.Cbo_StockDisplay_BO.Location = New System.Drawing.Point(210, 10)
        Me.Cbo_StockDisplay_BO.Name = "Cbo_StockDisplay_BO"
        Me.Cbo_StockDisplay_BO.Size = New System.Drawing.Size(150, 20)
        Me.Cbo_StockDisplay_BO.TabIndex = 120
        Me.Cbo_StockDisplay_BO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label48)
        Me.GroupBox6.Controls.Add(Me.Cbo_Additional_Billing_Printer_DELIVERY)
        Me.GroupBox6.Controls.Add(Me.Label49)
        Me.GroupBox6.Controls.Add(Me.Cbo_Additional_Billing_Printer_COUNTER)
        Me.GroupBox6.Location = New System.Drawing.Point(10, 180)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(370, 100)
        Me.GroupBox6.TabIndex = 121
        Me.GroupBox6.Text = "Additional Billing Printer"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 28)
        Me.Label48.Name = "Label48"
        Me.Label48.Text = "Delivery :"
        '
        'Cbo_Additional_Billing_Printer_DELIVERY
        '
        Me.Cbo_Additional_Billing_Printer_DELIVERY.Location = New System.Drawing.Point(130, 24)
        Me.Cbo_Additional_Billing_Printer_DELIVERY.Name = "Cbo_Additional_Billing_Printer_DELIVERY"
        Me.Cbo_Additional_Billing_Printer_DELIVERY.Size = New System.Drawing.Size(230, 20)
        Me.Cbo_Additional_Billing_Printer_DELIVERY.TabIndex = 122
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(10, 58)
        Me.Label49.Name = "Label49"
        Me.Label49.Text = "Counter :"
        '
        'Cbo_Additional_Billing_Printer_COUNTER
        '
        Me.Cbo_Additional_Billing_Printer_COUNTER.Location = New System.Drawing.Point(130, 54)
        Me.Cbo_Additional_Billing_Printer_COUNTER.Name = "Cbo_Additional_Billing_Printer_COUNTER"
        Me.Cbo_Additional_Billing_Printer_COUNTER.Size = New System.Drawing.Size(230, 20)
        Me.Cbo_Additional_Billing_Printer_COUNTER.TabIndex = 123
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label65)
        Me.Panel7.Controls.Add(Me.CkhList_Station_For)
        Me.Panel7.Controls.Add(Me.Label66)
        Me.Panel7.Controls.Add(Me.CkhList_Direct_Email_Required)
        Me.Panel7.Controls.Add(Me.Label13)
        Me.Panel7.Controls.Add(Me.Chk_TableGroup)
        Me.Panel7.Location = New System.Drawing.Point(390, 10)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(380, 520)
        Me.Panel7.TabIndex = 124
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(0, 4)
        Me.Label65.Name = "Label65"
        Me.Label65.Text = "Station For :"
        '
        'CkhList_Station_For
        '
        Me.CkhList_Station_For.Location = New System.Drawing.Point(0, 24)
        Me.CkhList_Station_For.Name = "CkhList_Station_For"
        Me.CkhList_Station_For.Size = New System.Drawing.Size(380, 170)
        Me.CkhList_Station_For.TabIndex = 125
        Me.CkhList_Station_For.CheckOnClick = True
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(0, 204)
        Me.Label66.Name = "Label66"
        Me.Label66.Text = "Direct Email of Bill Image :"
        '
        'CkhList_Direct_Email_Required
        '
        Me.CkhList_Direct_Email_Required.Location = New System.Drawing.Point(0, 224)
        Me.CkhList_Direct_Email_Required.Name = "CkhList_Direct_Email_Required"
        Me.CkhList_Direct_Email_Required.Size = New System.Drawing.Size(380, 110)
        Me.CkhList_Direct_Email_Required.TabIndex = 126
        Me.CkhList_Direct_Email_Required.CheckOnClick = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(0, 344)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Table Groups :"
        '
        'Chk_TableGroup
        '
        Me.Chk_TableGroup.Location = New System.Drawing.Point(0, 364)
        Me.Chk_TableGroup.Name = "Chk_TableGroup"
        Me.Chk_TableGroup.Size = New System.Drawing.Size(380, 150)
        Me.Chk_TableGroup.TabIndex = 127
        Me.Chk_TableGroup.CheckOnClick = True
        '
        'Cmd_Web_Settings
        '
        Me.Cmd_Web_Settings.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Settings.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Settings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Web_Settings.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_Web_Settings.ForeColor = System.Drawing.Color.White
        Me.Cmd_Web_Settings.Location = New System.Drawing.Point(10, 300)
        Me.Cmd_Web_Settings.Name = "Cmd_Web_Settings"
        Me.Cmd_Web_Settings.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Settings.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Settings.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Settings.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Settings.Radius = 10
        Me.Cmd_Web_Settings.Size = New System.Drawing.Size(175, 45)
        Me.Cmd_Web_Settings.TabIndex = 128
        Me.Cmd_Web_Settings.Text = "Web App Config"
        Me.Cmd_Web_Settings.UseVisualStyleBackColor = False
        '
        'Cmd_Web_Stations_Settings
        '
        Me.Cmd_Web_Stations_Settings.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Stations_Settings.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Stations_Settings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Web_Stations_Settings.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_Web_Stations_Settings.ForeColor = System.Drawing.Color.White
        Me.Cmd_Web_Stations_Settings.Location = New System.Drawing.Point(195, 300)
        Me.Cmd_Web_Stations_Settings.Name = "Cmd_Web_Stations_Settings"
        Me.Cmd_Web_Stations_Settings.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Stations_Settings.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Stations_Settings.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Stations_Settings.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Web_Stations_Settings.Radius = 10
        Me.Cmd_Web_Stations_Settings.Size = New System.Drawing.Size(175, 45)
        Me.Cmd_Web_Stations_Settings.TabIndex = 129
        Me.Cmd_Web_Stations_Settings.Text = "Web Stations"
        Me.Cmd_Web_Stations_Settings.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Save_Other_Settings
        '
        Me.Cmd_MB_Save_Other_Settings.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Other_Settings.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Other_Settings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Save_Other_Settings.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Save_Other_Settings.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Save_Other_Settings.Location = New System.Drawing.Point(60, 480)
        Me.Cmd_MB_Save_Other_Settings.Name = "Cmd_MB_Save_Other_Settings"
        Me.Cmd_MB_Save_Other_Settings.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Other_Settings.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Other_Settings.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Other_Settings.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save_Other_Settings.Radius = 10
        Me.Cmd_MB_Save_Other_Settings.Size = New System.Drawing.Size(150, 45)
        Me.Cmd_MB_Save_Other_Settings.TabIndex = 130
        Me.Cmd_MB_Save_Other_Settings.Text = "Save"
        Me.Cmd_MB_Save_Other_Settings.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(220, 480)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(150, 45)
        Me.Cmd_MB_Exit.TabIndex = 131
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label50)
        Me.Panel6.Controls.Add(Me.Txt_SMS_COMMAND)
        Me.Panel6.Controls.Add(Me.Label51)
        Me.Panel6.Controls.Add(Me.Txt_SMS_TO)
        Me.Panel6.Controls.Add(Me.Label52)
        Me.Panel6.Controls.Add(Me.Txt_SMS_MESSAGE)
        Me.Panel6.Controls.Add(Me.Cmd_Save_SMS_Command)
        Me.Panel6.Controls.Add(Me.Cmd_Test)
        Me.Panel6.Controls.Add(Me.TabControl1)
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(776, 535)
        Me.Panel6.TabIndex = 132
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(10, 18)
        Me.Label50.Name = "Label50"
        Me.Label50.Text = "SMS Command :"
        '
        'Txt_SMS_COMMAND
        '
        Me.Txt_SMS_COMMAND.Location = New System.Drawing.Point(160, 14)
        Me.Txt_SMS_COMMAND.Name = "Txt_SMS_COMMAND"
        Me.Txt_SMS_COMMAND.Size = New System.Drawing.Size(480, 56)
        Me.Txt_SMS_COMMAND.TabIndex = 133
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(10, 84)
        Me.Label51.Name = "Label51"
        Me.Label51.Text = "SMS To :"
        '
        'Txt_SMS_TO
        '
        Me.Txt_SMS_TO.Location = New System.Drawing.Point(160, 80)
        Me.Txt_SMS_TO.Name = "Txt_SMS_TO"
        Me.Txt_SMS_TO.Size = New System.Drawing.Size(480, 20)
        Me.Txt_SMS_TO.TabIndex = 134
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(10, 114)
        Me.Label52.Name = "Label52"
        Me.Label52.Text = "SMS Message :"
        '
        'Txt_SMS_MESSAGE
        '
        Me.Txt_SMS_MESSAGE.Location = New System.Drawing.Point(160, 110)
        Me.Txt_SMS_MESSAGE.Name = "Txt_SMS_MESSAGE"
        Me.Txt_SMS_MESSAGE.Size = New System.Drawing.Size(480, 20)
        Me.Txt_SMS_MESSAGE.TabIndex = 135
        '
        'Cmd_Save_SMS_Command
        '
        Me.Cmd_Save_SMS_Command.Location = New System.Drawing.Point(660, 14)
        Me.Cmd_Save_SMS_Command.Name = "Cmd_Save_SMS_Command"
        Me.Cmd_Save_SMS_Command.Size = New System.Drawing.Size(100, 30)
        Me.Cmd_Save_SMS_Command.TabIndex = 136
        Me.Cmd_Save_SMS_Command.Text = "Save"
        Me.Cmd_Save_SMS_Command.UseVisualStyleBackColor = True
        '
        'Cmd_Test
        '
        Me.Cmd_Test.Location = New System.Drawing.Point(660, 50)
        Me.Cmd_Test.Name = "Cmd_Test"
        Me.Cmd_Test.Size = New System.Drawing.Size(100, 30)
        Me.Cmd_Test.TabIndex = 137
        Me.Cmd_Test.Text = "Test SMS"
        Me.Cmd_Test.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(10, 150)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(756, 300)
        Me.TabControl1.TabIndex = 138
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Pnl_Grp01)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(748, 274)
        Me.TabPage1.TabIndex = 139
        Me.TabPage1.Text = "Invoice"
        '
        'Pnl_Grp01
        '
        Me.Pnl_Grp01.Controls.Add(Me.Label53)
        Me.Pnl_Grp01.Controls.Add(Me.Txt_Std_Message_Invoice_Start)
        Me.Pnl_Grp01.Controls.Add(Me.Cmd_Std_Message_Invoice_Start)
        Me.Pnl_Grp01.Controls.Add(Me.Label54)
        Me.Pnl_Grp01.Controls.Add(Me.Txt_Std_Message_Invoice_End)
        Me.Pnl_Grp01.Controls.Add(Me.Cmd_Std_Message_Invoice_End)
        Me.Pnl_Grp01.Location = New System.Drawing.Point(0, 0)
        Me.Pnl_Grp01.Name = "Pnl_Grp01"
        Me.Pnl_Grp01.Size = New System.Drawing.Size(748, 274)
        Me.Pnl_Grp01.TabIndex = 140
        Me.Pnl_Grp01.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(10, 10)
        Me.Label53.Name = "Label53"
        Me.Label53.Text = "Message at Bill Start :"
        '
        'Txt_Std_Message_Invoice_Start
        '
        Me.Txt_Std_Message_Invoice_Start.Location = New System.Drawing.Point(10, 30)
        Me.Txt_Std_Message_Invoice_Start.Name = "Txt_Std_Message_Invoice_Start"
        Me.Txt_Std_Message_Invoice_Start.Size = New System.Drawing.Size(600, 90)
        Me.Txt_Std_Message_Invoice_Start.TabIndex = 141
        '
        'Cmd_Std_Message_Invoice_Start
        '
        Me.Cmd_Std_Message_Invoice_Start.Location = New System.Drawing.Point(620, 30)
        Me.Cmd_Std_Message_Invoice_Start.Name = "Cmd_Std_Message_Invoice_Start"
        Me.Cmd_Std_Message_Invoice_Start.Size = New System.Drawing.Size(100, 30)
        Me.Cmd_Std_Message_Invoice_Start.TabIndex = 142
        Me.Cmd_Std_Message_Invoice_Start.Text = "Save"
        Me.Cmd_Std_Message_Invoice_Start.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(10, 130)
        Me.Label54.Name = "Label54"
        Me.Label54.Text = "Message at Bill End :"
        '
        'Txt_Std_Message_Invoice_End
        '
        Me.Txt_Std_Message_Invoice_End.Location = New System.Drawing.Point(10, 150)
        Me.Txt_Std_Message_Invoice_End.Name = "Txt_Std_Message_Invoice_End"
        Me.Txt_Std_Message_Invoice_End.Size = New System.Drawing.Size(600, 90)
        Me.Txt_Std_Message_Invoice_End.TabIndex = 143
        '
        'Cmd_Std_Message_Invoice_End
        '
        Me.Cmd_Std_Message_Invoice_End.Location = New System.Drawing.Point(620, 150)
        Me.Cmd_Std_Message_Invoice_End.Name = "Cmd_Std_Message_Invoice_End"
        Me.Cmd_Std_Message_Invoice_End.Size = New System.Drawing.Size(100, 30)
        Me.Cmd_Std_Message_Invoice_End.TabIndex = 144
        Me.Cmd_Std_Message_Invoice_End.Text = "Save"
        Me.Cmd_Std_Message_Invoice_End.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Pnl_Group02)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(748, 274)
        Me.TabPage2.TabIndex = 145
        Me.TabPage2.Text = "Delivery"
        '
        'Pnl_Group02
        '
        Me.Pnl_Group02.Controls.Add(Me.Label58)
        Me.Pnl_Group02.Controls.Add(Me.Txt_Std_Message_Delilvery_Invoice_Start)
        Me.Pnl_Group02.Controls.Add(Me.Cmd_Std_Message_Delivery_Invoice_Start)
        Me.Pnl_Group02.Controls.Add(Me.Label57)
        Me.Pnl_Group02.Controls.Add(Me.Txt_Std_Message_DriverAllocation)
        Me.Pnl_Group02.Controls.Add(Me.Cmd_MB_Std_Message_At_Driver_Allocation)
        Me.Pnl_Group02.Location = New System.Drawing.Point(0, 0)
        Me.Pnl_Group02.Name = "Pnl_Group02"
        Me.Pnl_Group02.Size = New System.Drawing.Size(748, 274)
        Me.Pnl_Group02.TabIndex = 146
        Me.Pnl_Group02.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(10, 10)
        Me.Label58.Name = "Label58"
        Me.Label58.Text = "Message at Delivery Bill Start :"
        '
        'Txt_Std_Message_Delilvery_Invoice_Start
        '
        Me.Txt_Std_Message_Delilvery_Invoice_Start.Location = New System.Drawing.Point(10, 30)
        Me.Txt_Std_Message_Delilvery_Invoice_Start.Name = "Txt_Std_Message_Delilvery_Invoice_Start"
        Me.Txt_Std_Message_Delilvery_Invoice_Start.Size = New System.Drawing.Size(600, 90)
        Me.Txt_Std_Message_Delilvery_Invoice_Start.TabIndex = 147
        '
        'Cmd_Std_Message_Delivery_Invoice_Start
        '
        Me.Cmd_Std_Message_Delivery_Invoice_Start.Location = New System.Drawing.Point(620, 30)
        Me.Cmd_Std_Message_Delivery_Invoice_Start.Name = "Cmd_Std_Message_Delivery_Invoice_Start"
        Me.Cmd_Std_Message_Delivery_Invoice_Start.Size = New System.Drawing.Size(100, 30)
        Me.Cmd_Std_Message_Delivery_Invoice_Start.TabIndex = 148
        Me.Cmd_Std_Message_Delivery_Invoice_Start.Text = "Save"
        Me.Cmd_Std_Message_Delivery_Invoice_Start.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(10, 130)
        Me.Label57.Name = "Label57"
        Me.Label57.Text = "Message at Driver Allocation :"
        '
        'Txt_Std_Message_DriverAllocation
        '
        Me.Txt_Std_Message_DriverAllocation.Location = New System.Drawing.Point(10, 150)
        Me.Txt_Std_Message_DriverAllocation.Name = "Txt_Std_Message_DriverAllocation"
        Me.Txt_Std_Message_DriverAllocation.Size = New System.Drawing.Size(600, 90)
        Me.Txt_Std_Message_DriverAllocation.TabIndex = 149
        '
        'Cmd_MB_Std_Message_At_Driver_Allocation
        '
        Me.Cmd_MB_Std_Message_At_Driver_Allocation.Location = New System.Drawing.Point(620, 150)
        Me.Cmd_MB_Std_Message_At_Driver_Allocation.Name = "Cmd_MB_Std_Message_At_Driver_Allocation"
        Me.Cmd_MB_Std_Message_At_Driver_Allocation.Size = New System.Drawing.Size(100, 30)
        Me.Cmd_MB_Std_Message_At_Driver_Allocation.TabIndex = 150
        Me.Cmd_MB_Std_Message_At_Driver_Allocation.Text = "Save"
        Me.Cmd_MB_Std_Message_At_Driver_Allocation.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label64)
        Me.TabPage3.Controls.Add(Me.Txt_Std_Message_Appoint_Booking)
        Me.TabPage3.Controls.Add(Me.Cmd_Std_Message_Appoint_Booking)
        Me.TabPage3.Controls.Add(Me.TextBox1)
        Me.TabPage3.Controls.Add(Me.TextBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(748, 274)
        Me.TabPage3.TabIndex = 151
        Me.TabPage3.Text = "Appointment"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(10, 10)
        Me.Label64.Name = "Label64"
        Me.Label64.Text = "Message after Booking :"
        '
        'Txt_Std_Message_Appoint_Booking
        '
        Me.Txt_Std_Message_Appoint_Booking.Location = New System.Drawing.Point(10, 30)
        Me.Txt_Std_Message_Appoint_Booking.Name = "Txt_Std_Message_Appoint_Booking"
        Me.Txt_Std_Message_Appoint_Booking.Size = New System.Drawing.Size(600, 90)
        Me.Txt_Std_Message_Appoint_Booking.TabIndex = 152
        '
        'Cmd_Std_Message_Appoint_Booking
        '
        Me.Cmd_Std_Message_Appoint_Booking.Location = New System.Drawing.Point(620, 30)
        Me.Cmd_Std_Message_Appoint_Booking.Name = "Cmd_Std_Message_Appoint_Booking"
        Me.Cmd_Std_Message_Appoint_Booking.Size = New System.Drawing.Size(100, 30)
        Me.Cmd_Std_Message_Appoint_Booking.TabIndex = 153
        Me.Cmd_Std_Message_Appoint_Booking.Text = "Save"
        Me.Cmd_Std_Message_Appoint_Booking.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 130)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 154
        Me.TextBox1.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(120, 130)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 155
        Me.TextBox2.Visible = False
        '
        'Frm_FI_StationMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Tab_Main)
        Me.Name = "Frm_FI_StationMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Station Master"
        CType(Me.db_Counter_PrintCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_Delivery_PrintCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_Counter_PrintCopy_RECEIPT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_Delivery_PrintCopy_RECEIPT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_DineIN_PrintCopy_RECEIPT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Numbers_OF_Counter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_Port_No, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_SERVER_PORT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_PLU_ITEM_CD_START, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_PLU_ITEM_CD_LENGTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_PLU_AMOUNT_START, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_PLU_AMOUNT_LENGTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_PLU_WEIGHT_START, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_PLU_WEIGHT_LENGTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Db_PLU_RATE_START, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_PLU_RATE_LENGTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB_MESS_MBR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.db_MESS_RPB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Pnl_Group02.ResumeLayout(False)
        Me.Pnl_Group02.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Pnl_Grp01.ResumeLayout(False)
        Me.Pnl_Grp01.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Grp_Weighing_Scale.ResumeLayout(False)
        Me.Grp_Weighing_Scale.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Line5.ResumeLayout(False)
        Me.Line5.PerformLayout()
        Me.Line4.ResumeLayout(False)
        Me.Line4.PerformLayout()
        Me.Line3.ResumeLayout(False)
        Me.Line3.PerformLayout()
        Me.Line2.ResumeLayout(False)
        Me.Line2.PerformLayout()
        Me.Line1.ResumeLayout(False)
        Me.Line1.PerformLayout()
        Me.TAB_CALLER_SETTING.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Tab_SMS.ResumeLayout(False)
        Me.Tab_SMS.PerformLayout()
        Me.tbl_Station_Other_Settings.ResumeLayout(False)
        Me.tbl_Station_Other_Settings.PerformLayout()
        Me.PLU_SETTINGS.ResumeLayout(False)
        Me.PLU_SETTINGS.PerformLayout()
        Me.Tab02_EmailSettings.ResumeLayout(False)
        Me.Tab02_EmailSettings.PerformLayout()
        Me.Tab02.ResumeLayout(False)
        Me.Tab02.PerformLayout()
        Me.Tab01.ResumeLayout(False)
        Me.Tab01.PerformLayout()
        Me.Tab_Main.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
