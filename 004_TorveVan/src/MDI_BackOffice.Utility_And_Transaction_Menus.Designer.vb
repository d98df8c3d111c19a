Partial Class MDI_BackOffice
    Inherits System.Windows.Forms.Form

    Friend WithEvents Mnu_Delete_Temp_Tables As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Import_Masters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_From_Tally As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Kill_Cashier_Login As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Consumption_Menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Consumption_Details As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Mnu_Check_IN_OUT_Logs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Payment_Receipt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransactionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Issue_Monthly_Coupon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Register_PDA_License As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Export_Master_To_Define_Another_Language As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Driver_Summary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Customer_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Card_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Monthly_Coupon_Wise_Report As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Suplier_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Create_Table_Relation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupRoomManagementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Floor_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Room_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_ReProcess_BackOffice_Invoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Export_Sale_To_Tally As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_UnRegister_License As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_SMS_History_bulk_Msg_Mnu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_SMS_History As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Purchase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Supplier_BO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_remove_Block_Table As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Grp_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Itmmast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UtilityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Refresh_Stock_Balance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Version_History_Detail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Purchase_Return As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Loc_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Refresh_Menu_Group_Tree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Fi_Loc_Master As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Process_DO_Invoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Recalc_Invoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Send_Bulk_SMS As System.Windows.Forms.ToolStripMenuItem

End Class
