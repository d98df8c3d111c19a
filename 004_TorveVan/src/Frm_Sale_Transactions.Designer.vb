Imports TorveVan.Loader
Imports ThinkSoftLib001

Imports Newtonsoft.Json
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Sale_Transactions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Pnl_Footer As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Main_Group As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Bill_Details As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Menu_Items As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Main_Group As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Pnl_Group_UP_Down As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Group_NEXT As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Group_PREVIOUS As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Item_Sample As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Item_NEXT As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Item_PREVIOUS As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Notes As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_pax_caption As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_user_name As System.Windows.Forms.Label
    Friend WithEvents lbl_Station_ID As System.Windows.Forms.Label
    Friend WithEvents lbl_pax As System.Windows.Forms.Label
    Friend WithEvents lbl_Bill_Date As System.Windows.Forms.Label
    Friend WithEvents lbl_bill_no As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cmd_KOT_Print As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Bill_Print As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Save As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Delete_Row As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Cancel As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_tables_caption As System.Windows.Forms.Label
    Friend WithEvents lbl_tables As System.Windows.Forms.Label
    Friend WithEvents lbl_Gross_Value As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Select_Mode As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Define_Discount As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Discount_Value As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbl_Net_Value As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_PAX As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Select_Table As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Settle As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_CustomerID As System.Windows.Forms.Label
    Friend WithEvents ThinkSoftLib0011 As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Combine As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MN_Service_Provider As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Bill_Notes As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Bill_Note As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Call_Receipt_Selection As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Pic_PLUS As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_MINUS As System.Windows.Forms.PictureBox
    Friend WithEvents Cmd_MB_Change_Qty As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Change_Qty_RETURN As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Pnl_Hidden_Objects As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Qty As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Return_Qty As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Cmd_Split_Bill As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Void_Bill As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Txt_Item_CD As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_LookUp_FI_Itmmast As System.Windows.Forms.Button
    Friend WithEvents Cmd_LookUp_Inventory_Stock_List As System.Windows.Forms.Button
    Friend WithEvents Cmd_MB_IMEI As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Cash As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Bill_Hisotry As System.Windows.Forms.Button
    Friend WithEvents Cmd_MB_Mode As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Picture_View As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_TAX_Value As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Pnl_Buttons As System.Windows.Forms.Panel
    Friend WithEvents MB_Button_Template As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Key_PAD_ON_OFF As System.Windows.Forms.Button
    Friend WithEvents Cmd_TRN As System.Windows.Forms.Button
    Friend WithEvents TXT_TRN As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Additional_Cust_Add As System.Windows.Forms.Label
    Friend WithEvents Lbl_Cust_Name As System.Windows.Forms.Label
    Friend WithEvents Cmd_Stock As System.Windows.Forms.Button
    Friend WithEvents Txt_Disc_Remark_H As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_MB_Back As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_KOT_Print_2 As System.Windows.Forms.Button
    Friend WithEvents Cmd_Print_Last_Settled_Bill As System.Windows.Forms.Button
    Friend WithEvents Lbl_Weight_From_Weighing_Scale As System.Windows.Forms.Label
    Friend WithEvents Timer_Weighing_Scale As System.Windows.Forms.Timer
    Friend WithEvents Timer_For_TxtItemCD_Focus As System.Windows.Forms.Timer
    Friend WithEvents Cmd_Mb_Take_Package As System.Windows.Forms.Button
    Friend WithEvents Cmd_MB_KOT_Note As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Pnl_KOT_Remark As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_KOT_Remark As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Txt_KOT_Remark As System.Windows.Forms.RichTextBox
    Friend WithEvents Cmd_MB_KOT_Remark_KeyBoard As ThinkSoftLib001.ThinkSoftLib001

    Dim Pnl_Main_Group_Array() As Panel

    Dim Cmd_MB_Main_Group_Name() As ThinkSoftLib001.ThinkSoftLib001
    Dim Cmd_MB_Main_Group_Name_lable() As Label

    Dim Pnl_Main_Group_Array_POSITION As Short
    Dim Pnl_Main_Item_Array_POSITION As Short

    Dim Cmd_MB_Item() As ThinkSoftLib001.ThinkSoftLib001
    Dim Cmd_MB_Item_Desc() As Label

    Dim Pnl_Item_Array() As Panel
    Public X_Default_Qty As Double
    '-----code to check is this bill is new bill or pending bill 

    Dim XX_Bill_No As Integer
    Dim XX_Caption As String
    Dim XX_Selected_Table As String

    Dim XX_Nos_Of_Pax As Short
    Dim XX_Driver_ID As Short
    Dim XX_Driver_Name As String
    Dim XX_CustomerID As Short

    Dim X_Original_Text As String
    Dim X_LoadFirstTime As Boolean

    Dim XX_Language_ID_Selected As Integer

    Dim XX_Disc_Per As String
    Dim XX_LanguageID As Integer
    Dim X_Old_Discount_Value As Double
    Dim XX_Found_Item As Boolean
    Dim XX_Discount_Lock As Boolean

    Dim X_Button() As ThinkSoftLib001.ThinkSoftLib001

    Dim XX_Default_Qty As Double
    Dim XX_Entered_String As String

    Dim X_VAT_Calc_Decimal As Short

    Dim XX_Total_Item_In_Frame As Short
    Dim XX_Total_Item_In_Row As Short


    Dim XX_PrintingRequestFromPrintButton As Boolean
    Dim XX_Bill_Date As Date
    Dim XX_IsNew_Invoice_After_Discount As Boolean
    ''------------- code to display stock on display ..2020--12-27 <Start>

    Dim lbl_Stock_Display() As Label

    ''------------- code to display stock on display ..2020--12-27 <End>

    Dim XXIsBillPrintedPara As Boolean

    Dim XXLastGroupBtnPressed As String
    Dim XXLastGroup_Name_BtnPressed As String
    Dim XX_EnterKEY_IN_FormKeyPressEvent As String

    Dim XX_KOT_Return_Item As Boolean
    Dim XX_FI_Package_Trans_DS As DataSet

    Dim XX_Kg_Unit_Qty_POP_UP_Required As Boolean

    Dim x_Esc_Event As Boolean
    Dim FI_App_Sch_Attended_Dataset As DataSet
End Class
