Partial Class MDI_BackOffice
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDI_BackOffice))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.File = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Create_INDEX = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Create_Table_Relation = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Update_Cloud_DB = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_ReSentData_To_CloudDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Delete_Transaction = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Blank_DB = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Delete_Temp_Tables = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_UnRegister_License = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_remove_Block_Table = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Location_Code_Define = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Company_Information = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Station_Information = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_User_Setup = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_User_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_User_Right_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_TableGroupMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_TableView = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Process = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Item_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Group_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Define_KitchenPrinter_Against_Items = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Define_KD_Against_Items = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Fi_Loc_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_FI_POS_Configuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Discount_HappyHour_Configuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Grp_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Loc_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Itmmast = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Define_Mode_Master_Link_Price = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Driver_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Define_Payment_Method = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Staff_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Invoice_Printing_Design = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Receipt_Printing_Design = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_KOT_Printing_Design = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Service_Provider = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Customer_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Suplier_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Card_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Import_Masters = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_From_Tally = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Kill_Cashier_Login = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Register_PDA_License = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Export_Master_To_Define_Another_Language = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Supplier_BO = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransactionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Issue_Monthly_Coupon = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_ReProcess_BackOffice_Invoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Purchase = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Purchase_Return = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Send_Bulk_SMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Extend_Package_Expiry_Date = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupRoomManagementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Floor_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Room_Master = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNu_Sale_Report_Main_Group = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Sale_Summary = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Item_Group_Qty_Summary = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Item_Group_Value_Summary = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Day_Cash_Summary = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Mode_Summary = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Rpt_User_Wise = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Rpt_Service_Provider = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Item_Category_Summary = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Driver_Summary = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Monthly_Coupon_Wise_Report = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_RePrint_Settled_Invoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Pending_Bill = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_MIS_Reports = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Report_LogIN = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Synchronize_Phone_Contact_History = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Sale_Item_Anylysis = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Generated_BO_Invoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Consumption_Menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Consumption_Details = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Payment_Receipt = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Check_IN_OUT_Logs = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Export_Sale_To_Tally = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_SMS_History_bulk_Msg_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_SMS_History = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Version_History_Detail = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Generate_Table_Script = New System.Windows.Forms.ToolStripMenuItem()
        Me.UtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Refresh_Stock_Balance = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Refresh_Menu_Group_Tree = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Process_DO_Invoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Recalc_Invoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Synchronization_Phone_Contact_to_GmailID = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_ReExportData_To_Cloud_Server = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Online_Integration_With_Aggregator = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Update_Our_DNS_Address_In_Local_PC = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Procedures_Guide_Instruction = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Assign_Payment_Method = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Mnu_Other_Option = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File, Me.SetupsMenu, Me.TransactionsToolStripMenuItem, Me.SetupRoomManagementToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.UtilityToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(792, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'File
        '
        Me.File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateDatabaseToolStripMenuItem, Me.Mnu_Create_INDEX, Me.Mnu_Create_Table_Relation, Me.Mnu_Update_Cloud_DB, Me.Mnu_ReSentData_To_CloudDB, Me.Mnu_Delete_Transaction, Me.Mnu_Blank_DB, Me.Mnu_Delete_Temp_Tables, Me.Mnu_UnRegister_License, Me.Mnu_remove_Block_Table, Me.ExitToolStripMenuItem})
        Me.File.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.File.Name = "File"
        Me.File.Size = New System.Drawing.Size(37, 20)
        Me.File.Tag = "9000"
        Me.File.Text = "&File"
        '
        'UpdateDatabaseToolStripMenuItem
        '
        Me.UpdateDatabaseToolStripMenuItem.Name = "UpdateDatabaseToolStripMenuItem"
        Me.UpdateDatabaseToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.UpdateDatabaseToolStripMenuItem.Tag = "9001"
        Me.UpdateDatabaseToolStripMenuItem.Text = "Update Database"
        '
        'Mnu_Create_INDEX
        '
        Me.Mnu_Create_INDEX.Name = "Mnu_Create_INDEX"
        Me.Mnu_Create_INDEX.Size = New System.Drawing.Size(252, 22)
        Me.Mnu_Create_INDEX.Tag = "9011"
        Me.Mnu_Create_INDEX.Text = "Create Index"
        '
        'Mnu_Create_Table_Relation
        '
        Me.Mnu_Create_Table_Relation.Name = "Mnu_Create_Table_Relation"
        Me.Mnu_Create_Table_Relation.Size = New System.Drawing.Size(252, 22)
        Me.Mnu_Create_Table_Relation.Text = "Create Table Relation"
        '
        'Mnu_Update_Cloud_DB
        '
        Me.Mnu_Update_Cloud_DB.Name = "Mnu_Update_Cloud_DB"
        Me.Mnu_Update_Cloud_DB.Size = New System.Drawing.Size(252, 22)
        Me.Mnu_Update_Cloud_DB.Text = "Update Cloud DB"
        '
        'Mnu_ReSentData_To_CloudDB
        '
        Me.Mnu_ReSentData_To_CloudDB.Name = "Mnu_ReSentData_To_CloudDB"
        Me.Mnu_ReSentData_To_CloudDB.Size = New System.Drawing.Size(252, 22)
        Me.Mnu_ReSentData_To_CloudDB.Text = "Re-Send Data to Cloud DB"
        '
        'Mnu_Delete_Transaction
        '
        Me.Mnu_Delete_Transaction.Name = "Mnu_Delete_Transaction"
        Me.Mnu_Delete_Transaction.Size = New System.Drawing.Size(252, 22)
        Me.Mnu_Delete_Transaction.Tag = "1013"
        Me.Mnu_Delete_Transaction.Text = "Delete All Transaction"
        '
        'Mnu_Blank_DB
        '
        Me.Mnu_Blank_DB.Name = "Mnu_Blank_DB"
        Me.Mnu_Blank_DB.Size = New System.Drawing.Size(252, 22)
        Me.Mnu_Blank_DB.Tag = "1012"
        Me.Mnu_Blank_DB.Text = "Delete all Transaction and Masters"
        '
        'Mnu_Delete_Temp_Tables
        '
        Me.Mnu_Delete_Temp_Tables.Name = "Mnu_Delete_Temp_Tables"
        Me.Mnu_Delete_Temp_Tables.Size = New System.Drawing.Size(252, 22)
        Me.Mnu_Delete_Temp_Tables.Tag = ""
        Me.Mnu_Delete_Temp_Tables.Text = "Delete Temporary Tables"
        '
        'Mnu_UnRegister_License
        '
        Me.Mnu_UnRegister_License.Name = "Mnu_UnRegister_License"
        Me.Mnu_UnRegister_License.Size = New System.Drawing.Size(252, 22)
        Me.Mnu_UnRegister_License.Text = "Resetting Special Parameter"
        '
        'Mnu_remove_Block_Table
        '
        Me.Mnu_remove_Block_Table.Name = "Mnu_remove_Block_Table"
        Me.Mnu_remove_Block_Table.Size = New System.Drawing.Size(252, 22)
        Me.Mnu_remove_Block_Table.Text = "Remove Blocked Tables"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.ExitToolStripMenuItem.Tag = "9002"
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'SetupsMenu
        '
        Me.SetupsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Location_Code_Define, Me.Mnu_Company_Information, Me.Mnu_Station_Information, Me.Mnu_User_Setup, Me.TableToolStripMenuItem, Me.Menu_Process, Me.ToolStripMenuItem1, Me.Mnu_Invoice_Printing_Design, Me.Mnu_Receipt_Printing_Design, Me.Mnu_KOT_Printing_Design, Me.Mnu_Service_Provider, Me.Mnu_Customer_Master, Me.Mnu_Suplier_Master, Me.Mnu_Card_Master, Me.Mnu_Import_Masters, Me.Mnu_Kill_Cashier_Login, Me.Mnu_Register_PDA_License, Me.Mnu_Export_Master_To_Define_Another_Language, Me.Mnu_Supplier_BO})
        Me.SetupsMenu.Name = "SetupsMenu"
        Me.SetupsMenu.Size = New System.Drawing.Size(54, 20)
        Me.SetupsMenu.Tag = "9003"
        Me.SetupsMenu.Text = "&Setups"
        '
        'Mnu_Location_Code_Define
        '
        Me.Mnu_Location_Code_Define.Name = "Mnu_Location_Code_Define"
        Me.Mnu_Location_Code_Define.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Location_Code_Define.Tag = "1001"
        Me.Mnu_Location_Code_Define.Text = "Location Code"
        '
        'Mnu_Company_Information
        '
        Me.Mnu_Company_Information.BackColor = System.Drawing.Color.White
        Me.Mnu_Company_Information.Name = "Mnu_Company_Information"
        Me.Mnu_Company_Information.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Company_Information.Tag = "1002"
        Me.Mnu_Company_Information.Text = "Company Information"
        '
        'Mnu_Station_Information
        '
        Me.Mnu_Station_Information.Name = "Mnu_Station_Information"
        Me.Mnu_Station_Information.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Station_Information.Tag = "1007"
        Me.Mnu_Station_Information.Text = "Station Information"
        '
        'Mnu_User_Setup
        '
        Me.Mnu_User_Setup.BackColor = System.Drawing.Color.White
        Me.Mnu_User_Setup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_User_Master, Me.Mnu_User_Right_Master})
        Me.Mnu_User_Setup.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mnu_User_Setup.Name = "Mnu_User_Setup"
        Me.Mnu_User_Setup.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_User_Setup.Tag = "9004"
        Me.Mnu_User_Setup.Text = "User Master"
        '
        'Mnu_User_Master
        '
        Me.Mnu_User_Master.Name = "Mnu_User_Master"
        Me.Mnu_User_Master.Size = New System.Drawing.Size(223, 24)
        Me.Mnu_User_Master.Tag = "1003"
        Me.Mnu_User_Master.Text = "User Master"
        '
        'Mnu_User_Right_Master
        '
        Me.Mnu_User_Right_Master.Name = "Mnu_User_Right_Master"
        Me.Mnu_User_Right_Master.Size = New System.Drawing.Size(223, 24)
        Me.Mnu_User_Right_Master.Tag = "1004"
        Me.Mnu_User_Right_Master.Text = "User Rights Master"
        '
        'TableToolStripMenuItem
        '
        Me.TableToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.TableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_TableGroupMaster, Me.Mnu_TableView})
        Me.TableToolStripMenuItem.Image = CType(resources.GetObject("TableToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TableToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.TableToolStripMenuItem.Name = "TableToolStripMenuItem"
        Me.TableToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.TableToolStripMenuItem.Size = New System.Drawing.Size(335, 24)
        Me.TableToolStripMenuItem.Tag = "9005"
        Me.TableToolStripMenuItem.Text = "&Tables"
        Me.TableToolStripMenuItem.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'Mnu_TableGroupMaster
        '
        Me.Mnu_TableGroupMaster.Name = "Mnu_TableGroupMaster"
        Me.Mnu_TableGroupMaster.Size = New System.Drawing.Size(176, 22)
        Me.Mnu_TableGroupMaster.Tag = "1005"
        Me.Mnu_TableGroupMaster.Text = "Table Group Master"
        '
        'Mnu_TableView
        '
        Me.Mnu_TableView.Name = "Mnu_TableView"
        Me.Mnu_TableView.Size = New System.Drawing.Size(176, 22)
        Me.Mnu_TableView.Tag = "1006"
        Me.Mnu_TableView.Text = "Table View "
        '
        'Menu_Process
        '
        Me.Menu_Process.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Item_Master, Me.Menu_Group_Master, Me.Mnu_Define_KitchenPrinter_Against_Items, Me.Mnu_Define_KD_Against_Items, Me.Mnu_Fi_Loc_Master, Me.Mnu_FI_POS_Configuration, Me.Mnu_Discount_HappyHour_Configuration, Me.ToolStripSeparator1, Me.ToolStripMenuItem2, Me.Mnu_Grp_Master, Me.Mnu_Loc_Master, Me.Mnu_Itmmast, Me.Mnu_Define_Mode_Master_Link_Price})
        Me.Menu_Process.Name = "Menu_Process"
        Me.Menu_Process.Size = New System.Drawing.Size(335, 24)
        Me.Menu_Process.Tag = "9006"
        Me.Menu_Process.Text = "Menu Items"
        '
        'Menu_Item_Master
        '
        Me.Menu_Item_Master.Name = "Menu_Item_Master"
        Me.Menu_Item_Master.Size = New System.Drawing.Size(274, 22)
        Me.Menu_Item_Master.Tag = "1009"
        Me.Menu_Item_Master.Text = "Menu Item Master"
        '
        'Menu_Group_Master
        '
        Me.Menu_Group_Master.Name = "Menu_Group_Master"
        Me.Menu_Group_Master.Size = New System.Drawing.Size(274, 22)
        Me.Menu_Group_Master.Tag = "1008"
        Me.Menu_Group_Master.Text = "Menu Group Master"
        '
        'Mnu_Define_KitchenPrinter_Against_Items
        '
        Me.Mnu_Define_KitchenPrinter_Against_Items.Name = "Mnu_Define_KitchenPrinter_Against_Items"
        Me.Mnu_Define_KitchenPrinter_Against_Items.Size = New System.Drawing.Size(274, 22)
        Me.Mnu_Define_KitchenPrinter_Against_Items.Tag = "1064"
        Me.Mnu_Define_KitchenPrinter_Against_Items.Text = "Define Kitchen For Item"
        '
        'Mnu_Define_KD_Against_Items
        '
        Me.Mnu_Define_KD_Against_Items.Name = "Mnu_Define_KD_Against_Items"
        Me.Mnu_Define_KD_Against_Items.Size = New System.Drawing.Size(274, 22)
        Me.Mnu_Define_KD_Against_Items.Tag = "1065"
        Me.Mnu_Define_KD_Against_Items.Text = "Kitchen Display Configuration"
        '
        'Mnu_Fi_Loc_Master
        '
        Me.Mnu_Fi_Loc_Master.Name = "Mnu_Fi_Loc_Master"
        Me.Mnu_Fi_Loc_Master.Size = New System.Drawing.Size(274, 22)
        Me.Mnu_Fi_Loc_Master.Tag = "1059"
        Me.Mnu_Fi_Loc_Master.Text = "Restaurant Locations Master"
        '
        'Mnu_FI_POS_Configuration
        '
        Me.Mnu_FI_POS_Configuration.Name = "Mnu_FI_POS_Configuration"
        Me.Mnu_FI_POS_Configuration.Size = New System.Drawing.Size(274, 22)
        Me.Mnu_FI_POS_Configuration.Tag = "1030"
        Me.Mnu_FI_POS_Configuration.Text = "POS Configuration"
        '
        'Mnu_Discount_HappyHour_Configuration
        '
        Me.Mnu_Discount_HappyHour_Configuration.Name = "Mnu_Discount_HappyHour_Configuration"
        Me.Mnu_Discount_HappyHour_Configuration.Size = New System.Drawing.Size(274, 22)
        Me.Mnu_Discount_HappyHour_Configuration.Tag = "1074"
        Me.Mnu_Discount_HappyHour_Configuration.Text = "Discount / Happy Hour Configuration"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(271, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem2.Text = "----------------------------"
        '
        'Mnu_Grp_Master
        '
        Me.Mnu_Grp_Master.Name = "Mnu_Grp_Master"
        Me.Mnu_Grp_Master.Size = New System.Drawing.Size(274, 22)
        Me.Mnu_Grp_Master.Tag = "1055"
        Me.Mnu_Grp_Master.Text = "Group (Raw Material)"
        '
        'Mnu_Loc_Master
        '
        Me.Mnu_Loc_Master.Name = "Mnu_Loc_Master"
        Me.Mnu_Loc_Master.Size = New System.Drawing.Size(274, 22)
        Me.Mnu_Loc_Master.Tag = "1058"
        Me.Mnu_Loc_Master.Text = "Location ( Raw Material)"
        '
        'Mnu_Itmmast
        '
        Me.Mnu_Itmmast.Name = "Mnu_Itmmast"
        Me.Mnu_Itmmast.Size = New System.Drawing.Size(274, 22)
        Me.Mnu_Itmmast.Tag = "1056"
        Me.Mnu_Itmmast.Text = "Item Master (Raw Material)"
        '
        'Mnu_Define_Mode_Master_Link_Price
        '
        Me.Mnu_Define_Mode_Master_Link_Price.Name = "Mnu_Define_Mode_Master_Link_Price"
        Me.Mnu_Define_Mode_Master_Link_Price.Size = New System.Drawing.Size(274, 22)
        Me.Mnu_Define_Mode_Master_Link_Price.Tag = "1066"
        Me.Mnu_Define_Mode_Master_Link_Price.Text = "Define Other Provider Price"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Driver_Master, Me.Mnu_Define_Payment_Method, Me.Mnu_Staff_Master})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(335, 24)
        Me.ToolStripMenuItem1.Text = "Other Master"
        '
        'Mnu_Driver_Master
        '
        Me.Mnu_Driver_Master.Name = "Mnu_Driver_Master"
        Me.Mnu_Driver_Master.Size = New System.Drawing.Size(204, 22)
        Me.Mnu_Driver_Master.Tag = "1015"
        Me.Mnu_Driver_Master.Text = "Driver Master"
        '
        'Mnu_Define_Payment_Method
        '
        Me.Mnu_Define_Payment_Method.Name = "Mnu_Define_Payment_Method"
        Me.Mnu_Define_Payment_Method.Size = New System.Drawing.Size(204, 22)
        Me.Mnu_Define_Payment_Method.Tag = "1067"
        Me.Mnu_Define_Payment_Method.Text = "Define Payment Mothod"
        '
        'Mnu_Staff_Master
        '
        Me.Mnu_Staff_Master.Name = "Mnu_Staff_Master"
        Me.Mnu_Staff_Master.Size = New System.Drawing.Size(204, 22)
        Me.Mnu_Staff_Master.Tag = "1068"
        Me.Mnu_Staff_Master.Text = "Staff Master"
        '
        'Mnu_Invoice_Printing_Design
        '
        Me.Mnu_Invoice_Printing_Design.Name = "Mnu_Invoice_Printing_Design"
        Me.Mnu_Invoice_Printing_Design.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Invoice_Printing_Design.Tag = "1010"
        Me.Mnu_Invoice_Printing_Design.Text = "Invoice Printing Design"
        '
        'Mnu_Receipt_Printing_Design
        '
        Me.Mnu_Receipt_Printing_Design.Name = "Mnu_Receipt_Printing_Design"
        Me.Mnu_Receipt_Printing_Design.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Receipt_Printing_Design.Tag = "1014"
        Me.Mnu_Receipt_Printing_Design.Text = "Receipt Printing Design"
        '
        'Mnu_KOT_Printing_Design
        '
        Me.Mnu_KOT_Printing_Design.Name = "Mnu_KOT_Printing_Design"
        Me.Mnu_KOT_Printing_Design.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_KOT_Printing_Design.Tag = "1011"
        Me.Mnu_KOT_Printing_Design.Text = "KOT Printing Design"
        '
        'Mnu_Service_Provider
        '
        Me.Mnu_Service_Provider.Name = "Mnu_Service_Provider"
        Me.Mnu_Service_Provider.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Service_Provider.Tag = "1027"
        Me.Mnu_Service_Provider.Text = "Service Provider Master"
        '
        'Mnu_Customer_Master
        '
        Me.Mnu_Customer_Master.Name = "Mnu_Customer_Master"
        Me.Mnu_Customer_Master.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Customer_Master.Text = "Customer Master"
        '
        'Mnu_Suplier_Master
        '
        Me.Mnu_Suplier_Master.Name = "Mnu_Suplier_Master"
        Me.Mnu_Suplier_Master.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Suplier_Master.Tag = "1047"
        Me.Mnu_Suplier_Master.Text = "Supplier Master"
        '
        'Mnu_Card_Master
        '
        Me.Mnu_Card_Master.Name = "Mnu_Card_Master"
        Me.Mnu_Card_Master.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Card_Master.Tag = "1044"
        Me.Mnu_Card_Master.Text = "Card Master"
        '
        'Mnu_Import_Masters
        '
        Me.Mnu_Import_Masters.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_From_Tally})
        Me.Mnu_Import_Masters.Name = "Mnu_Import_Masters"
        Me.Mnu_Import_Masters.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Import_Masters.Tag = "9011"
        Me.Mnu_Import_Masters.Text = "Import Masters"
        '
        'Mnu_From_Tally
        '
        Me.Mnu_From_Tally.Name = "Mnu_From_Tally"
        Me.Mnu_From_Tally.Size = New System.Drawing.Size(128, 22)
        Me.Mnu_From_Tally.Tag = "1034"
        Me.Mnu_From_Tally.Text = "From Tally"
        '
        'Mnu_Kill_Cashier_Login
        '
        Me.Mnu_Kill_Cashier_Login.Name = "Mnu_Kill_Cashier_Login"
        Me.Mnu_Kill_Cashier_Login.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Kill_Cashier_Login.Tag = "1035"
        Me.Mnu_Kill_Cashier_Login.Text = "Kill Cashier Login"
        '
        'Mnu_Register_PDA_License
        '
        Me.Mnu_Register_PDA_License.Name = "Mnu_Register_PDA_License"
        Me.Mnu_Register_PDA_License.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Register_PDA_License.Text = "Register PDA License"
        '
        'Mnu_Export_Master_To_Define_Another_Language
        '
        Me.Mnu_Export_Master_To_Define_Another_Language.Name = "Mnu_Export_Master_To_Define_Another_Language"
        Me.Mnu_Export_Master_To_Define_Another_Language.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Export_Master_To_Define_Another_Language.Text = "Export Master Name To Define Another Language"
        '
        'Mnu_Supplier_BO
        '
        Me.Mnu_Supplier_BO.Name = "Mnu_Supplier_BO"
        Me.Mnu_Supplier_BO.Size = New System.Drawing.Size(335, 24)
        Me.Mnu_Supplier_BO.Tag = "1052"
        Me.Mnu_Supplier_BO.Text = "Supplier Master(Inventory {BACK OFFICE})"
        '
        'TransactionsToolStripMenuItem
        '
        Me.TransactionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Issue_Monthly_Coupon, Me.Mnu_ReProcess_BackOffice_Invoice, Me.Mnu_Purchase, Me.Mnu_Purchase_Return, Me.Mnu_Send_Bulk_SMS, Me.Mnu_Extend_Package_Expiry_Date})
        Me.TransactionsToolStripMenuItem.Name = "TransactionsToolStripMenuItem"
        Me.TransactionsToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.TransactionsToolStripMenuItem.Tag = "9013"
        Me.TransactionsToolStripMenuItem.Text = "Transactions"
        '
        'Mnu_Issue_Monthly_Coupon
        '
        Me.Mnu_Issue_Monthly_Coupon.Name = "Mnu_Issue_Monthly_Coupon"
        Me.Mnu_Issue_Monthly_Coupon.Size = New System.Drawing.Size(253, 22)
        Me.Mnu_Issue_Monthly_Coupon.Tag = "1040"
        Me.Mnu_Issue_Monthly_Coupon.Text = "Issue Monthly Coupon"
        '
        'Mnu_ReProcess_BackOffice_Invoice
        '
        Me.Mnu_ReProcess_BackOffice_Invoice.Name = "Mnu_ReProcess_BackOffice_Invoice"
        Me.Mnu_ReProcess_BackOffice_Invoice.Size = New System.Drawing.Size(253, 22)
        Me.Mnu_ReProcess_BackOffice_Invoice.Tag = "1048"
        Me.Mnu_ReProcess_BackOffice_Invoice.Text = "Re-Process For BackOffice Invoice"
        '
        'Mnu_Purchase
        '
        Me.Mnu_Purchase.Name = "Mnu_Purchase"
        Me.Mnu_Purchase.Size = New System.Drawing.Size(253, 22)
        Me.Mnu_Purchase.Tag = "1051"
        Me.Mnu_Purchase.Text = "Purchase (Inventory)"
        '
        'Mnu_Purchase_Return
        '
        Me.Mnu_Purchase_Return.Name = "Mnu_Purchase_Return"
        Me.Mnu_Purchase_Return.Size = New System.Drawing.Size(253, 22)
        Me.Mnu_Purchase_Return.Tag = "1057"
        Me.Mnu_Purchase_Return.Text = "Purchase Return (Inventory)"
        '
        'Mnu_Send_Bulk_SMS
        '
        Me.Mnu_Send_Bulk_SMS.Name = "Mnu_Send_Bulk_SMS"
        Me.Mnu_Send_Bulk_SMS.Size = New System.Drawing.Size(253, 22)
        Me.Mnu_Send_Bulk_SMS.Tag = "1062"
        Me.Mnu_Send_Bulk_SMS.Text = "Send Bulk SMS"
        '
        'Mnu_Extend_Package_Expiry_Date
        '
        Me.Mnu_Extend_Package_Expiry_Date.Name = "Mnu_Extend_Package_Expiry_Date"
        Me.Mnu_Extend_Package_Expiry_Date.Size = New System.Drawing.Size(253, 22)
        Me.Mnu_Extend_Package_Expiry_Date.Tag = "1069"
        Me.Mnu_Extend_Package_Expiry_Date.Text = "Extend Package Expiry Date"
        '
        'SetupRoomManagementToolStripMenuItem
        '
        Me.SetupRoomManagementToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Floor_Master, Me.Mnu_Room_Master})
        Me.SetupRoomManagementToolStripMenuItem.Name = "SetupRoomManagementToolStripMenuItem"
        Me.SetupRoomManagementToolStripMenuItem.Size = New System.Drawing.Size(165, 20)
        Me.SetupRoomManagementToolStripMenuItem.Text = "setup (Room Management)"
        '
        'Mnu_Floor_Master
        '
        Me.Mnu_Floor_Master.Name = "Mnu_Floor_Master"
        Me.Mnu_Floor_Master.Size = New System.Drawing.Size(145, 22)
        Me.Mnu_Floor_Master.Text = "Floor Master"
        '
        'Mnu_Room_Master
        '
        Me.Mnu_Room_Master.Name = "Mnu_Room_Master"
        Me.Mnu_Room_Master.Size = New System.Drawing.Size(145, 22)
        Me.Mnu_Room_Master.Text = "Room Master"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNu_Sale_Report_Main_Group, Me.Mnu_RePrint_Settled_Invoice, Me.Mnu_Pending_Bill, Me.Mnu_MIS_Reports, Me.Mnu_Consumption_Menu, Me.Mnu_Payment_Receipt, Me.Mnu_Check_IN_OUT_Logs, Me.Mnu_Export_Sale_To_Tally, Me.Mnu_SMS_History_bulk_Msg_Mnu, Me.Mnu_Version_History_Detail, Me.Mnu_Generate_Table_Script})
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ReportsToolStripMenuItem.Tag = "9007"
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'MNu_Sale_Report_Main_Group
        '
        Me.MNu_Sale_Report_Main_Group.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Sale_Summary, Me.Mnu_Item_Group_Qty_Summary, Me.Mnu_Item_Group_Value_Summary, Me.Mnu_Day_Cash_Summary, Me.Mnu_Mode_Summary, Me.Mnu_Rpt_User_Wise, Me.Mnu_Rpt_Service_Provider, Me.Mnu_Item_Category_Summary, Me.Mnu_Driver_Summary, Me.Mnu_Monthly_Coupon_Wise_Report})
        Me.MNu_Sale_Report_Main_Group.Name = "MNu_Sale_Report_Main_Group"
        Me.MNu_Sale_Report_Main_Group.Size = New System.Drawing.Size(304, 22)
        Me.MNu_Sale_Report_Main_Group.Tag = "9008"
        Me.MNu_Sale_Report_Main_Group.Text = "Sales "
        '
        'Mnu_Sale_Summary
        '
        Me.Mnu_Sale_Summary.Name = "Mnu_Sale_Summary"
        Me.Mnu_Sale_Summary.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Sale_Summary.Tag = "1016"
        Me.Mnu_Sale_Summary.Text = "Collection /Sale Summary"
        '
        'Mnu_Item_Group_Qty_Summary
        '
        Me.Mnu_Item_Group_Qty_Summary.Name = "Mnu_Item_Group_Qty_Summary"
        Me.Mnu_Item_Group_Qty_Summary.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Item_Group_Qty_Summary.Tag = "1017"
        Me.Mnu_Item_Group_Qty_Summary.Text = "Item Qty Summary"
        '
        'Mnu_Item_Group_Value_Summary
        '
        Me.Mnu_Item_Group_Value_Summary.Name = "Mnu_Item_Group_Value_Summary"
        Me.Mnu_Item_Group_Value_Summary.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Item_Group_Value_Summary.Tag = "1018"
        Me.Mnu_Item_Group_Value_Summary.Text = "Item Value Summary"
        '
        'Mnu_Day_Cash_Summary
        '
        Me.Mnu_Day_Cash_Summary.Name = "Mnu_Day_Cash_Summary"
        Me.Mnu_Day_Cash_Summary.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Day_Cash_Summary.Tag = "1019"
        Me.Mnu_Day_Cash_Summary.Text = "Day Cash Summary"
        '
        'Mnu_Mode_Summary
        '
        Me.Mnu_Mode_Summary.Name = "Mnu_Mode_Summary"
        Me.Mnu_Mode_Summary.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Mode_Summary.Tag = "1020"
        Me.Mnu_Mode_Summary.Text = "Mode Summary"
        '
        'Mnu_Rpt_User_Wise
        '
        Me.Mnu_Rpt_User_Wise.Name = "Mnu_Rpt_User_Wise"
        Me.Mnu_Rpt_User_Wise.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Rpt_User_Wise.Tag = "1024"
        Me.Mnu_Rpt_User_Wise.Text = "User Wise Summary"
        '
        'Mnu_Rpt_Service_Provider
        '
        Me.Mnu_Rpt_Service_Provider.Name = "Mnu_Rpt_Service_Provider"
        Me.Mnu_Rpt_Service_Provider.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Rpt_Service_Provider.Tag = "1023"
        Me.Mnu_Rpt_Service_Provider.Text = "Service Provider Summary"
        '
        'Mnu_Item_Category_Summary
        '
        Me.Mnu_Item_Category_Summary.Name = "Mnu_Item_Category_Summary"
        Me.Mnu_Item_Category_Summary.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Item_Category_Summary.Tag = "1025"
        Me.Mnu_Item_Category_Summary.Text = "Item Category Summary (Beverage...)"
        '
        'Mnu_Driver_Summary
        '
        Me.Mnu_Driver_Summary.Name = "Mnu_Driver_Summary"
        Me.Mnu_Driver_Summary.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Driver_Summary.Tag = "1042"
        Me.Mnu_Driver_Summary.Text = "Driver / Station Wise Summary"
        '
        'Mnu_Monthly_Coupon_Wise_Report
        '
        Me.Mnu_Monthly_Coupon_Wise_Report.Name = "Mnu_Monthly_Coupon_Wise_Report"
        Me.Mnu_Monthly_Coupon_Wise_Report.Size = New System.Drawing.Size(271, 22)
        Me.Mnu_Monthly_Coupon_Wise_Report.Tag = "1045"
        Me.Mnu_Monthly_Coupon_Wise_Report.Text = "Monthly Coupon Report"
        '
        'Mnu_RePrint_Settled_Invoice
        '
        Me.Mnu_RePrint_Settled_Invoice.Name = "Mnu_RePrint_Settled_Invoice"
        Me.Mnu_RePrint_Settled_Invoice.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_RePrint_Settled_Invoice.Tag = "1026"
        Me.Mnu_RePrint_Settled_Invoice.Text = "Reprint Settled Invoice"
        '
        'Mnu_Pending_Bill
        '
        Me.Mnu_Pending_Bill.Name = "Mnu_Pending_Bill"
        Me.Mnu_Pending_Bill.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_Pending_Bill.Tag = "1022"
        Me.Mnu_Pending_Bill.Text = "Pending Bill "
        '
        'Mnu_MIS_Reports
        '
        Me.Mnu_MIS_Reports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Report_LogIN, Me.Mnu_Synchronize_Phone_Contact_History, Me.Mnu_Sale_Item_Anylysis, Me.Mnu_Generated_BO_Invoice})
        Me.Mnu_MIS_Reports.Name = "Mnu_MIS_Reports"
        Me.Mnu_MIS_Reports.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_MIS_Reports.Tag = "9010"
        Me.Mnu_MIS_Reports.Text = "MIS Reports"
        '
        'Mnu_Report_LogIN
        '
        Me.Mnu_Report_LogIN.Name = "Mnu_Report_LogIN"
        Me.Mnu_Report_LogIN.Size = New System.Drawing.Size(322, 22)
        Me.Mnu_Report_LogIN.Tag = "1028"
        Me.Mnu_Report_LogIN.Text = "LogIN/CashDrawer/Reprint Set.Bill hisotry/SMS"
        '
        'Mnu_Synchronize_Phone_Contact_History
        '
        Me.Mnu_Synchronize_Phone_Contact_History.Name = "Mnu_Synchronize_Phone_Contact_History"
        Me.Mnu_Synchronize_Phone_Contact_History.Size = New System.Drawing.Size(322, 22)
        Me.Mnu_Synchronize_Phone_Contact_History.Tag = "1070"
        Me.Mnu_Synchronize_Phone_Contact_History.Text = "Synchronize Phone Contact"
        '
        'Mnu_Sale_Item_Anylysis
        '
        Me.Mnu_Sale_Item_Anylysis.Name = "Mnu_Sale_Item_Anylysis"
        Me.Mnu_Sale_Item_Anylysis.Size = New System.Drawing.Size(322, 22)
        Me.Mnu_Sale_Item_Anylysis.Tag = "1071"
        Me.Mnu_Sale_Item_Anylysis.Text = "Sale Item Analysis"
        '
        'Mnu_Generated_BO_Invoice
        '
        Me.Mnu_Generated_BO_Invoice.Name = "Mnu_Generated_BO_Invoice"
        Me.Mnu_Generated_BO_Invoice.Size = New System.Drawing.Size(322, 22)
        Me.Mnu_Generated_BO_Invoice.Tag = "1075"
        Me.Mnu_Generated_BO_Invoice.Text = "Generated BackOffice invoice"
        '
        'Mnu_Consumption_Menu
        '
        Me.Mnu_Consumption_Menu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Consumption_Details})
        Me.Mnu_Consumption_Menu.Name = "Mnu_Consumption_Menu"
        Me.Mnu_Consumption_Menu.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_Consumption_Menu.Tag = "9012"
        Me.Mnu_Consumption_Menu.Text = "Consumption Reports / Stock Report"
        '
        'Mnu_Consumption_Details
        '
        Me.Mnu_Consumption_Details.Name = "Mnu_Consumption_Details"
        Me.Mnu_Consumption_Details.Size = New System.Drawing.Size(185, 22)
        Me.Mnu_Consumption_Details.Tag = "1036"
        Me.Mnu_Consumption_Details.Text = "Consumption Details"
        '
        'Mnu_Payment_Receipt
        '
        Me.Mnu_Payment_Receipt.Name = "Mnu_Payment_Receipt"
        Me.Mnu_Payment_Receipt.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_Payment_Receipt.Tag = "1039"
        Me.Mnu_Payment_Receipt.Text = "Payment/Receipt Report"
        '
        'Mnu_Check_IN_OUT_Logs
        '
        Me.Mnu_Check_IN_OUT_Logs.Name = "Mnu_Check_IN_OUT_Logs"
        Me.Mnu_Check_IN_OUT_Logs.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_Check_IN_OUT_Logs.Tag = "1038"
        Me.Mnu_Check_IN_OUT_Logs.Text = "Check IN/OUT Logs"
        '
        'Mnu_Export_Sale_To_Tally
        '
        Me.Mnu_Export_Sale_To_Tally.Name = "Mnu_Export_Sale_To_Tally"
        Me.Mnu_Export_Sale_To_Tally.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_Export_Sale_To_Tally.Tag = "1049"
        Me.Mnu_Export_Sale_To_Tally.Text = "Export Sale to Tally / Invoice Payment Detail"
        '
        'Mnu_SMS_History_bulk_Msg_Mnu
        '
        Me.Mnu_SMS_History_bulk_Msg_Mnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_SMS_History})
        Me.Mnu_SMS_History_bulk_Msg_Mnu.Name = "Mnu_SMS_History_bulk_Msg_Mnu"
        Me.Mnu_SMS_History_bulk_Msg_Mnu.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_SMS_History_bulk_Msg_Mnu.Tag = "9014"
        Me.Mnu_SMS_History_bulk_Msg_Mnu.Text = "SMS History / Bulk Messages"
        '
        'Mnu_SMS_History
        '
        Me.Mnu_SMS_History.Name = "Mnu_SMS_History"
        Me.Mnu_SMS_History.Size = New System.Drawing.Size(138, 22)
        Me.Mnu_SMS_History.Tag = "1050"
        Me.Mnu_SMS_History.Text = "SMS History"
        '
        'Mnu_Version_History_Detail
        '
        Me.Mnu_Version_History_Detail.Name = "Mnu_Version_History_Detail"
        Me.Mnu_Version_History_Detail.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_Version_History_Detail.Text = "Version History Details"
        '
        'Mnu_Generate_Table_Script
        '
        Me.Mnu_Generate_Table_Script.Name = "Mnu_Generate_Table_Script"
        Me.Mnu_Generate_Table_Script.Size = New System.Drawing.Size(304, 22)
        Me.Mnu_Generate_Table_Script.Text = "Generate Script For Developer"
        '
        'UtilityToolStripMenuItem
        '
        Me.UtilityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Refresh_Stock_Balance, Me.Mnu_Refresh_Menu_Group_Tree, Me.Mnu_Process_DO_Invoice, Me.Mnu_Recalc_Invoice, Me.Mnu_Synchronization_Phone_Contact_to_GmailID, Me.Mnu_ReExportData_To_Cloud_Server, Me.Mnu_Online_Integration_With_Aggregator, Me.Mnu_Update_Our_DNS_Address_In_Local_PC, Me.Mnu_Procedures_Guide_Instruction, Me.Mnu_Assign_Payment_Method, Me.Mnu_Other_Option, Me.Mnu_About})
        Me.UtilityToolStripMenuItem.Name = "UtilityToolStripMenuItem"
        Me.UtilityToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.UtilityToolStripMenuItem.Text = "Utility"
        '
        'Mnu_Refresh_Stock_Balance
        '
        Me.Mnu_Refresh_Stock_Balance.Name = "Mnu_Refresh_Stock_Balance"
        Me.Mnu_Refresh_Stock_Balance.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Refresh_Stock_Balance.Text = "Refresh Stock Balance"
        '
        'Mnu_Refresh_Menu_Group_Tree
        '
        Me.Mnu_Refresh_Menu_Group_Tree.Name = "Mnu_Refresh_Menu_Group_Tree"
        Me.Mnu_Refresh_Menu_Group_Tree.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Refresh_Menu_Group_Tree.Text = "Refresh Menu Group Tree"
        '
        'Mnu_Process_DO_Invoice
        '
        Me.Mnu_Process_DO_Invoice.Name = "Mnu_Process_DO_Invoice"
        Me.Mnu_Process_DO_Invoice.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Process_DO_Invoice.Text = "Process DO/Invoice "
        '
        'Mnu_Recalc_Invoice
        '
        Me.Mnu_Recalc_Invoice.Name = "Mnu_Recalc_Invoice"
        Me.Mnu_Recalc_Invoice.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Recalc_Invoice.Text = "Recalculate "
        '
        'Mnu_Synchronization_Phone_Contact_to_GmailID
        '
        Me.Mnu_Synchronization_Phone_Contact_to_GmailID.Name = "Mnu_Synchronization_Phone_Contact_to_GmailID"
        Me.Mnu_Synchronization_Phone_Contact_to_GmailID.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Synchronization_Phone_Contact_to_GmailID.Text = "Synchronize Phone Contact"
        '
        'Mnu_ReExportData_To_Cloud_Server
        '
        Me.Mnu_ReExportData_To_Cloud_Server.Name = "Mnu_ReExportData_To_Cloud_Server"
        Me.Mnu_ReExportData_To_Cloud_Server.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_ReExportData_To_Cloud_Server.Text = "Re-Export Data To Cloud Server"
        '
        'Mnu_Online_Integration_With_Aggregator
        '
        Me.Mnu_Online_Integration_With_Aggregator.Name = "Mnu_Online_Integration_With_Aggregator"
        Me.Mnu_Online_Integration_With_Aggregator.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Online_Integration_With_Aggregator.Tag = "1072"
        Me.Mnu_Online_Integration_With_Aggregator.Text = "Register Aggregator for OnLine Integration"
        '
        'Mnu_Update_Our_DNS_Address_In_Local_PC
        '
        Me.Mnu_Update_Our_DNS_Address_In_Local_PC.Name = "Mnu_Update_Our_DNS_Address_In_Local_PC"
        Me.Mnu_Update_Our_DNS_Address_In_Local_PC.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Update_Our_DNS_Address_In_Local_PC.Text = "Update Our DNS Address in Local PC"
        '
        'Mnu_Procedures_Guide_Instruction
        '
        Me.Mnu_Procedures_Guide_Instruction.Name = "Mnu_Procedures_Guide_Instruction"
        Me.Mnu_Procedures_Guide_Instruction.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Procedures_Guide_Instruction.Text = "Procedures/Guide Instruction"
        '
        'Mnu_Assign_Payment_Method
        '
        Me.Mnu_Assign_Payment_Method.Name = "Mnu_Assign_Payment_Method"
        Me.Mnu_Assign_Payment_Method.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Assign_Payment_Method.Tag = "1076"
        Me.Mnu_Assign_Payment_Method.Text = "Re-Assign Payment Method"
        '
        'Mnu_About
        '
        Me.Mnu_About.Name = "Mnu_About"
        Me.Mnu_About.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_About.Tag = "9009"
        Me.Mnu_About.Text = "About System"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 474)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(792, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(401, 355)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 41)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(538, 355)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 41)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.BackColor = System.Drawing.Color.Black
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_Exit.Location = New System.Drawing.Point(633, 420)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(147, 41)
        Me.Cmd_Exit.TabIndex = 45
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = False
        '
        'Mnu_Other_Option
        '
        Me.Mnu_Other_Option.Name = "Mnu_Other_Option"
        Me.Mnu_Other_Option.Size = New System.Drawing.Size(299, 22)
        Me.Mnu_Other_Option.Text = "Other Option"
        '
        'MDI_BackOffice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.Controls.Add(Me.Cmd_Exit)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MDI_BackOffice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup Management"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
