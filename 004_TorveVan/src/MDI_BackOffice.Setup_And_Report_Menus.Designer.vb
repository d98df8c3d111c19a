Partial Class MDI_BackOffice
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents SetupsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_TableGroupMaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_TableView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Company_Information As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_User_Setup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_User_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_User_Right_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Station_Information As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Process As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Item_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Location_Code_Define As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Invoice_Printing_Design As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_KOT_Printing_Design As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Blank_DB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Delete_Transaction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Receipt_Printing_Design As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNu_Sale_Report_Main_Group As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Sale_Summary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Item_Group_Qty_Summary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Item_Group_Value_Summary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Day_Cash_Summary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Mode_Summary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Service_Provider As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Pending_Bill As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Rpt_Service_Provider As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Rpt_User_Wise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Item_Category_Summary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_RePrint_Settled_Invoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Mnu_MIS_Reports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Report_LogIN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Create_INDEX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Group_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Define_KitchenPrinter_Against_Items As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_FI_POS_Configuration As System.Windows.Forms.ToolStripMenuItem
End Class
