' Builds the location settings form: control fields, a few private state fields, disposal and the
' layout routine. InitializeComponent creates each control, puts each input right of its caption
' in rows 34 pixels apart, and suspends layout until every control is added. Docking follows the
' order of Controls.Add, since the control added last docks first. So Panel1 takes the top 250
' pixels, Panel2 the bottom 50 for command buttons, and the group box with its six-page tab
' control fills the rest. Setting 2 uses the same rule, with Panel6 docked at the bottom below
' Panel4.
Imports System.Data.SqlClient
Imports PrisaTro.T_Class_Script_Location
Imports PrisaTro.T_Language
Imports PrisaTro.TR_Connection
Imports System.Security.Principal


Imports System.Runtime.InteropServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Location_Information
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' As WithEvents fields, assigning a new control to any of these moves every Handles-clause
    ''' handler onto the new instance and detaches it from the old one.
    ''' </summary>
    Friend WithEvents TXT_RServer_SQL_USER As System.Windows.Forms.TextBox
    Friend WithEvents Cbo_Corporate_Rate_To_Default_Rate As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Cbo_POP_UP_Required_For_Min_Stk_Lev As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Negative_Stock_Allowed As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Tax_Option_Required As System.Windows.Forms.ComboBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Cbo_KOT_Print_ONTHESPOT As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_KOT_Print_ONTHESPOT As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Active_Language As System.Windows.Forms.Button
    ''' <summary>
    ''' This page holds Panel5, docked to fill it with AutoScroll on, so the cloud fields and both
    ''' buttons scroll inside the page instead of being clipped.
    ''' </summary>
    Friend WithEvents Cloud_Server_Detail As System.Windows.Forms.TabPage
    Friend WithEvents Cmd_Test_Cloud_Server As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Txt_Cloud_DB_User_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Txt_Cloud_DB_Name As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Cloud_DB_Pwd As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Cloud_Server_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Save_Cloud_Server_Settings As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents API_Ref_No As System.Windows.Forms.TabPage
    Friend WithEvents Cmd_API_Ref_No As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Txt_API_Ref_No As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Cbo_ExcelFile_Store_Required_AF_CashOut As System.Windows.Forms.ComboBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is the fourth button in the bottom strip; buttons there are 150 wide with 10-pixel
    ''' gaps, giving x positions 8, 168, 328 and 488.
    ''' </summary>
    Friend WithEvents Cmd_MB_Remov_Settings As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Txt_RServer_PWD_POLICY As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This combo sits in the third column of Setting 1 at x 1173 and ends at 1393, past the
    ''' 1000-pixel client width, so it is reached only through the tab page's AutoScroll.
    ''' </summary>
    Friend WithEvents Cbo_Void_Item_BF_Save_Required_In_Sale_Summary As System.Windows.Forms.ComboBox
    Friend WithEvents Label64 As Label
    Friend WithEvents Label65 As Label
    ''' <summary>
    ''' The tax and discount percentages are Decimal values limited by each control's range and
    ''' DecimalPlaces. A value with more decimals than DecimalPlaces is kept in Value but shown
    ''' rounded.
    ''' </summary>
    Friend WithEvents DB_Tax_Per As NumericUpDown
    Friend WithEvents Label66 As Label
    Friend WithEvents Db_Fix_Discount_Per As NumericUpDown
    Friend WithEvents Panel6 As Panel
    ''' <summary>
    ''' This button and the two combos in Panel6 stay in the 120-pixel strip at the bottom of
    ''' Setting 2, below Panel4, which scrolls.
    ''' </summary>
    Friend WithEvents Cmd_Save_Credit_Card_And_Approv_Code As Button
    Friend WithEvents Cbo_Credit_Card_Approve_Code_Required As ComboBox
    Friend WithEvents Label68 As Label
    Friend WithEvents Cbo_Credit_Card_Detail_Required As ComboBox
    Friend WithEvents Label67 As Label

    ''' <summary>
    ''' A class-level Dim is Private. This field starts as Nothing, so any use must allow for no
    ''' object having been recorded yet.
    ''' </summary>
    Dim X_Last_Activated_Object As Object

    ''' <summary>
    ''' This starts False for every new form instance until code sets it.
    ''' </summary>
    Dim X_Local_POS As Boolean

    ''' <summary>
    ''' These String fields start as Nothing, not as an empty string. String comparisons with =
    ''' treat Nothing and an empty string as equal, but calling instance methods on Nothing throws
    ''' NullReferenceException.
    ''' </summary>
    Dim X_IXBEVO_User_Name As String

    Dim X_IXBEVO_User_Password As String

    Dim X_Db_Type As String

    Dim X_DB_Name As String

    Dim X_SQL_SERVER_NM As String

    Dim X_loc_code As String

    ''' <summary>
    ''' Color is a structure, so an unassigned Color field holds Color.Empty, not Black. Test for an
    ''' unset colour with IsEmpty, because Color.Empty does not equal Color.Black or
    ''' Color.Transparent.
    ''' </summary>
    Dim X_Base_Color As Color

    ''' <summary>
    ''' WindowsIdentity implements IDisposable, so whatever code assigns this field is responsible
    ''' for disposing the identity it stores. The form's own disposal does not release a field that
    ''' is not in the components container.
    ''' </summary>
    Dim win As WindowsIdentity


    ''' <summary>
    ''' The Finally block makes the base form's Dispose run even if disposing the components
    ''' container throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose; when called with disposing
            ' False, managed components are left alone. The Nothing test covers a form whose
            ' InitializeComponent never ran.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' The designer body was lost: this is the plainest layout of the declared controls, each input
    ' under a caption taken from its name.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cbo_Location = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Txt_comp_tag = New System.Windows.Forms.TextBox()
        Me.Txt_COMP_EMAIL = New System.Windows.Forms.TextBox()
        Me.TXT_PO_BOX_NO = New System.Windows.Forms.TextBox()
        Me.Txt_COMP_COUNTRY = New System.Windows.Forms.TextBox()
        Me.Txt_COMP_STATE = New System.Windows.Forms.TextBox()
        Me.Txt_COMP_CITY = New System.Windows.Forms.TextBox()
        Me.txt_COMP_ADDL3 = New System.Windows.Forms.TextBox()
        Me.txt_COMP_ADDL2 = New System.Windows.Forms.TextBox()
        Me.txt_COMP_ADDL1 = New System.Windows.Forms.TextBox()
        Me.Txt_COMP_NAME = New System.Windows.Forms.TextBox()
        Me.Txt_COMP_FAX = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Txt_COMP_PHONE = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Cbo_DateFormat = New System.Windows.Forms.ComboBox()
        Me.lbl_DateFormat = New System.Windows.Forms.Label()
        Me.Grp_Other_Settings = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_MD_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tab_Setting01 = New System.Windows.Forms.TabPage()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Db_Rate_Decimal = New System.Windows.Forms.NumericUpDown()
        Me.Db_Qty_Decimal = New System.Windows.Forms.NumericUpDown()
        Me.Cmd_MB_Call_Key_Board = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Color_Pickup = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Button = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Default_Color = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cbo_Code_Req_IN_Receipt = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Cbo_Stock_Deduction_RealTime = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CBO_MCB = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Tab_Remote_Server = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Txt_RMAccess_File = New System.Windows.Forms.TextBox()
        Me.Txt_RSDB_Name = New System.Windows.Forms.TextBox()
        Me.Txt_RServer_PWD = New System.Windows.Forms.TextBox()
        Me.Txt_RServer_Name = New System.Windows.Forms.TextBox()
        Me.Cbo_DB_Type = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Tab_Appointment = New System.Windows.Forms.TabPage()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.DT_Shop_Close_Time = New System.Windows.Forms.DateTimePicker()
        Me.DT_Shop_Open_Time = New System.Windows.Forms.DateTimePicker()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Cbo_KOT_REQUIRED = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Cbo_Deno_REQUIRED = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Cbo_Sp_Bosnia_Printing = New System.Windows.Forms.ComboBox()
        Me.lbl_Sp_Bosnia_Printing = New System.Windows.Forms.Label()
        Me.Cbo_Duplicate_Printing_Allow = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Cbo_CashierName_In_ReceiptP = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Cmd_MB_DineIN = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Corporate = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Delivery = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Counter = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Save_Company_Tag = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cbo_KOT_With_Code = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Tab_Setting02 = New System.Windows.Forms.TabPage()
        Me.Cbo_Bill_Receipt_Print_Style = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Save_Time = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Cbo_ZeroValueRequired = New System.Windows.Forms.ComboBox()
        Me.Cbo_Second_Language = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Cbo_Type_Of_Business = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Cbo_TAX_Country = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.db_item_per_row = New System.Windows.Forms.NumericUpDown()
        Me.db_item_total_in_Frame = New System.Windows.Forms.NumericUpDown()
        Me.db_item_button_width = New System.Windows.Forms.NumericUpDown()
        Me.db_item_button_height = New System.Windows.Forms.NumericUpDown()
        Me.Cmd_Item_Button_Sample_Size = New System.Windows.Forms.Button()
        Me.Cmd_Item_Button_Save = New System.Windows.Forms.Button()
        Me.Cmd_Item_Button_Default_Value = New System.Windows.Forms.Button()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.db_invoice_length = New System.Windows.Forms.NumericUpDown()
        Me.Txt_Invoice_Sub_fix = New System.Windows.Forms.TextBox()
        Me.Txt_Invoice_pre_fix = New System.Windows.Forms.TextBox()
        Me.Db_Group_Button_Height = New System.Windows.Forms.NumericUpDown()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Group_Button = New System.Windows.Forms.Button()
        Me.Chk_CDSR = New System.Windows.Forms.CheckBox()
        Me.Cbo_KOT_Combo_Name_Required = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Chk_Return_Remark_Y_N = New System.Windows.Forms.CheckBox()
        Me.Cmd_Save_Company_MCB = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MCB_Message = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Check_Server = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TXT_RServer_SQL_USER = New System.Windows.Forms.TextBox()
        Me.Cbo_Corporate_Rate_To_Default_Rate = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Cbo_POP_UP_Required_For_Min_Stk_Lev = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Cbo_Negative_Stock_Allowed = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Cbo_Tax_Option_Required = New System.Windows.Forms.ComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Cbo_KOT_Print_ONTHESPOT = New System.Windows.Forms.ComboBox()
        Me.lbl_KOT_Print_ONTHESPOT = New System.Windows.Forms.Label()
        Me.Cmd_MB_Active_Language = New System.Windows.Forms.Button()
        Me.Cloud_Server_Detail = New System.Windows.Forms.TabPage()
        Me.Cmd_Test_Cloud_Server = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Txt_Cloud_DB_User_Name = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Txt_Cloud_DB_Name = New System.Windows.Forms.TextBox()
        Me.Txt_Cloud_DB_Pwd = New System.Windows.Forms.TextBox()
        Me.Txt_Cloud_Server_Name = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Cmd_Save_Cloud_Server_Settings = New ThinkSoftLib001.ThinkSoftLib001()
        Me.API_Ref_No = New System.Windows.Forms.TabPage()
        Me.Cmd_API_Ref_No = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Txt_API_Ref_No = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Cbo_ExcelFile_Store_Required_AF_CashOut = New System.Windows.Forms.ComboBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Remov_Settings = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Txt_RServer_PWD_POLICY = New System.Windows.Forms.TextBox()
        Me.Cbo_Void_Item_BF_Save_Required_In_Sale_Summary = New System.Windows.Forms.ComboBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.DB_Tax_Per = New System.Windows.Forms.NumericUpDown()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Db_Fix_Discount_Per = New System.Windows.Forms.NumericUpDown()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Cmd_Save_Credit_Card_And_Approv_Code = New System.Windows.Forms.Button()
        Me.Cbo_Credit_Card_Approve_Code_Required = New System.Windows.Forms.ComboBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Cbo_Credit_Card_Detail_Required = New System.Windows.Forms.ComboBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Size = New System.Drawing.Size(220, 24)
        Me.Label1.Text = "Location"
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Cbo_Location.Location = New System.Drawing.Point(233, 8)
        Me.Cbo_Location.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Location.Name = "Cbo_Location"
        Me.Panel1.Controls.Add(Me.Cbo_Location)
        Me.Label2.Location = New System.Drawing.Point(8, 45)
        Me.Label2.Size = New System.Drawing.Size(220, 24)
        Me.Label2.Text = "comp tag"
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Txt_comp_tag.Location = New System.Drawing.Point(233, 42)
        Me.Txt_comp_tag.Size = New System.Drawing.Size(220, 24)
        Me.Txt_comp_tag.Name = "Txt_comp_tag"
        Me.Panel1.Controls.Add(Me.Txt_comp_tag)
        Me.Cmd_Save_Company_Tag.Location = New System.Drawing.Point(8, 76)
        Me.Cmd_Save_Company_Tag.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Save_Company_Tag.Text = "Save Company Tag"
        Me.Cmd_Save_Company_Tag.Name = "Cmd_Save_Company_Tag"
        Me.Panel1.Controls.Add(Me.Cmd_Save_Company_Tag)
        Me.Label3.Location = New System.Drawing.Point(8, 113)
        Me.Label3.Size = New System.Drawing.Size(220, 24)
        Me.Label3.Text = "COMP NAME"
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Txt_COMP_NAME.Location = New System.Drawing.Point(233, 110)
        Me.Txt_COMP_NAME.Size = New System.Drawing.Size(220, 24)
        Me.Txt_COMP_NAME.Name = "Txt_COMP_NAME"
        Me.Panel1.Controls.Add(Me.Txt_COMP_NAME)
        Me.Label6.Location = New System.Drawing.Point(8, 147)
        Me.Label6.Size = New System.Drawing.Size(220, 24)
        Me.Label6.Text = "COMP ADDL1"
        Me.Panel1.Controls.Add(Me.Label6)
        Me.txt_COMP_ADDL1.Location = New System.Drawing.Point(233, 144)
        Me.txt_COMP_ADDL1.Size = New System.Drawing.Size(220, 24)
        Me.txt_COMP_ADDL1.Name = "txt_COMP_ADDL1"
        Me.Panel1.Controls.Add(Me.txt_COMP_ADDL1)
        Me.Label5.Location = New System.Drawing.Point(8, 181)
        Me.Label5.Size = New System.Drawing.Size(220, 24)
        Me.Label5.Text = "COMP ADDL2"
        Me.Panel1.Controls.Add(Me.Label5)
        Me.txt_COMP_ADDL2.Location = New System.Drawing.Point(233, 178)
        Me.txt_COMP_ADDL2.Size = New System.Drawing.Size(220, 24)
        Me.txt_COMP_ADDL2.Name = "txt_COMP_ADDL2"
        Me.Panel1.Controls.Add(Me.txt_COMP_ADDL2)
        Me.Label4.Location = New System.Drawing.Point(8, 215)
        Me.Label4.Size = New System.Drawing.Size(220, 24)
        Me.Label4.Text = "COMP ADDL3"
        Me.Panel1.Controls.Add(Me.Label4)
        Me.txt_COMP_ADDL3.Location = New System.Drawing.Point(233, 212)
        Me.txt_COMP_ADDL3.Size = New System.Drawing.Size(220, 24)
        Me.txt_COMP_ADDL3.Name = "txt_COMP_ADDL3"
        Me.Panel1.Controls.Add(Me.txt_COMP_ADDL3)
        Me.Label10.Location = New System.Drawing.Point(478, 11)
        Me.Label10.Size = New System.Drawing.Size(220, 24)
        Me.Label10.Text = "COMP CITY"
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Txt_COMP_CITY.Location = New System.Drawing.Point(703, 8)
        Me.Txt_COMP_CITY.Size = New System.Drawing.Size(220, 24)
        Me.Txt_COMP_CITY.Name = "Txt_COMP_CITY"
        Me.Panel1.Controls.Add(Me.Txt_COMP_CITY)
        Me.Label9.Location = New System.Drawing.Point(478, 45)
        Me.Label9.Size = New System.Drawing.Size(220, 24)
        Me.Label9.Text = "COMP STATE"
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Txt_COMP_STATE.Location = New System.Drawing.Point(703, 42)
        Me.Txt_COMP_STATE.Size = New System.Drawing.Size(220, 24)
        Me.Txt_COMP_STATE.Name = "Txt_COMP_STATE"
        Me.Panel1.Controls.Add(Me.Txt_COMP_STATE)
        Me.Label8.Location = New System.Drawing.Point(478, 79)
        Me.Label8.Size = New System.Drawing.Size(220, 24)
        Me.Label8.Text = "COMP COUNTRY"
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Txt_COMP_COUNTRY.Location = New System.Drawing.Point(703, 76)
        Me.Txt_COMP_COUNTRY.Size = New System.Drawing.Size(220, 24)
        Me.Txt_COMP_COUNTRY.Name = "Txt_COMP_COUNTRY"
        Me.Panel1.Controls.Add(Me.Txt_COMP_COUNTRY)
        Me.Label7.Location = New System.Drawing.Point(478, 113)
        Me.Label7.Size = New System.Drawing.Size(220, 24)
        Me.Label7.Text = "PO BOX NO"
        Me.Panel1.Controls.Add(Me.Label7)
        Me.TXT_PO_BOX_NO.Location = New System.Drawing.Point(703, 110)
        Me.TXT_PO_BOX_NO.Size = New System.Drawing.Size(220, 24)
        Me.TXT_PO_BOX_NO.Name = "TXT_PO_BOX_NO"
        Me.Panel1.Controls.Add(Me.TXT_PO_BOX_NO)
        Me.Label11.Location = New System.Drawing.Point(478, 147)
        Me.Label11.Size = New System.Drawing.Size(220, 24)
        Me.Label11.Text = "COMP EMAIL"
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Txt_COMP_EMAIL.Location = New System.Drawing.Point(703, 144)
        Me.Txt_COMP_EMAIL.Size = New System.Drawing.Size(220, 24)
        Me.Txt_COMP_EMAIL.Name = "Txt_COMP_EMAIL"
        Me.Panel1.Controls.Add(Me.Txt_COMP_EMAIL)
        Me.Label13.Location = New System.Drawing.Point(478, 181)
        Me.Label13.Size = New System.Drawing.Size(220, 24)
        Me.Label13.Text = "COMP PHONE"
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Txt_COMP_PHONE.Location = New System.Drawing.Point(703, 178)
        Me.Txt_COMP_PHONE.Size = New System.Drawing.Size(220, 24)
        Me.Txt_COMP_PHONE.Name = "Txt_COMP_PHONE"
        Me.Panel1.Controls.Add(Me.Txt_COMP_PHONE)
        Me.Label12.Location = New System.Drawing.Point(478, 215)
        Me.Label12.Size = New System.Drawing.Size(220, 24)
        Me.Label12.Text = "COMP FAX"
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Txt_COMP_FAX.Location = New System.Drawing.Point(703, 212)
        Me.Txt_COMP_FAX.Size = New System.Drawing.Size(220, 24)
        Me.Txt_COMP_FAX.Name = "Txt_COMP_FAX"
        Me.Panel1.Controls.Add(Me.Txt_COMP_FAX)
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Cmd_MD_Save.Location = New System.Drawing.Point(8, 8)
        Me.Cmd_MD_Save.Size = New System.Drawing.Size(150, 30)
        Me.Cmd_MD_Save.Text = "Save"
        Me.Cmd_MD_Save.Name = "Cmd_MD_Save"
        Me.Panel2.Controls.Add(Me.Cmd_MD_Save)
        Me.Cmd_MD_Exit.Location = New System.Drawing.Point(168, 8)
        Me.Cmd_MD_Exit.Size = New System.Drawing.Size(150, 30)
        Me.Cmd_MD_Exit.Text = "Exit"
        Me.Cmd_MD_Exit.Name = "Cmd_MD_Exit"
        Me.Panel2.Controls.Add(Me.Cmd_MD_Exit)
        Me.Cmd_MB_Call_Key_Board.Location = New System.Drawing.Point(328, 8)
        Me.Cmd_MB_Call_Key_Board.Size = New System.Drawing.Size(150, 30)
        Me.Cmd_MB_Call_Key_Board.Text = "Call Key Board"
        Me.Cmd_MB_Call_Key_Board.Name = "Cmd_MB_Call_Key_Board"
        Me.Panel2.Controls.Add(Me.Cmd_MB_Call_Key_Board)
        Me.Cmd_MB_Remov_Settings.Location = New System.Drawing.Point(488, 8)
        Me.Cmd_MB_Remov_Settings.Size = New System.Drawing.Size(150, 30)
        Me.Cmd_MB_Remov_Settings.Text = "Remov Settings"
        Me.Cmd_MB_Remov_Settings.Name = "Cmd_MB_Remov_Settings"
        Me.Panel2.Controls.Add(Me.Cmd_MB_Remov_Settings)
        '
        'Grp_Other_Settings
        '
        Me.Grp_Other_Settings.Name = "Grp_Other_Settings"
        Me.Grp_Other_Settings.Controls.Add(Me.TabControl1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Tab_Remote_Server
        '
        Me.Tab_Remote_Server.Name = "Tab_Remote_Server"
        Me.Tab_Remote_Server.Text = "Remote Server"
        Me.Tab_Remote_Server.AutoScroll = True
        Me.Tab_Remote_Server.Controls.Add(Me.Panel3)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.AutoScroll = True
        '
        'Panel3
        '
        Me.Panel3.Name = "Panel3"
        Me.Label14.Location = New System.Drawing.Point(8, 11)
        Me.Label14.Size = New System.Drawing.Size(220, 24)
        Me.Label14.Text = "DB Type"
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Cbo_DB_Type.Location = New System.Drawing.Point(233, 8)
        Me.Cbo_DB_Type.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_DB_Type.Name = "Cbo_DB_Type"
        Me.Panel3.Controls.Add(Me.Cbo_DB_Type)
        Me.Label15.Location = New System.Drawing.Point(8, 45)
        Me.Label15.Size = New System.Drawing.Size(220, 24)
        Me.Label15.Text = "RServer Name"
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Txt_RServer_Name.Location = New System.Drawing.Point(233, 42)
        Me.Txt_RServer_Name.Size = New System.Drawing.Size(220, 24)
        Me.Txt_RServer_Name.Name = "Txt_RServer_Name"
        Me.Panel3.Controls.Add(Me.Txt_RServer_Name)
        Me.Label16.Location = New System.Drawing.Point(8, 79)
        Me.Label16.Size = New System.Drawing.Size(220, 24)
        Me.Label16.Text = "RServer SQL USER"
        Me.Panel3.Controls.Add(Me.Label16)
        Me.TXT_RServer_SQL_USER.Location = New System.Drawing.Point(233, 76)
        Me.TXT_RServer_SQL_USER.Size = New System.Drawing.Size(220, 24)
        Me.TXT_RServer_SQL_USER.Name = "TXT_RServer_SQL_USER"
        Me.Panel3.Controls.Add(Me.TXT_RServer_SQL_USER)
        Me.Label17.Location = New System.Drawing.Point(8, 113)
        Me.Label17.Size = New System.Drawing.Size(220, 24)
        Me.Label17.Text = "RServer PWD"
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Txt_RServer_PWD.Location = New System.Drawing.Point(233, 110)
        Me.Txt_RServer_PWD.Size = New System.Drawing.Size(220, 24)
        Me.Txt_RServer_PWD.Name = "Txt_RServer_PWD"
        Me.Panel3.Controls.Add(Me.Txt_RServer_PWD)
        Me.Label18.Location = New System.Drawing.Point(8, 147)
        Me.Label18.Size = New System.Drawing.Size(220, 24)
        Me.Label18.Text = "RServer PWD POLICY"
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Txt_RServer_PWD_POLICY.Location = New System.Drawing.Point(233, 144)
        Me.Txt_RServer_PWD_POLICY.Size = New System.Drawing.Size(220, 24)
        Me.Txt_RServer_PWD_POLICY.Name = "Txt_RServer_PWD_POLICY"
        Me.Panel3.Controls.Add(Me.Txt_RServer_PWD_POLICY)
        Me.Label19.Location = New System.Drawing.Point(8, 181)
        Me.Label19.Size = New System.Drawing.Size(220, 24)
        Me.Label19.Text = "RSDB Name"
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Txt_RSDB_Name.Location = New System.Drawing.Point(233, 178)
        Me.Txt_RSDB_Name.Size = New System.Drawing.Size(220, 24)
        Me.Txt_RSDB_Name.Name = "Txt_RSDB_Name"
        Me.Panel3.Controls.Add(Me.Txt_RSDB_Name)
        Me.Label20.Location = New System.Drawing.Point(8, 215)
        Me.Label20.Size = New System.Drawing.Size(220, 24)
        Me.Label20.Text = "RMAccess File"
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Txt_RMAccess_File.Location = New System.Drawing.Point(233, 212)
        Me.Txt_RMAccess_File.Size = New System.Drawing.Size(220, 24)
        Me.Txt_RMAccess_File.Name = "Txt_RMAccess_File"
        Me.Panel3.Controls.Add(Me.Txt_RMAccess_File)
        Me.Cmd_Check_Server.Location = New System.Drawing.Point(8, 246)
        Me.Cmd_Check_Server.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Check_Server.Text = "Check Server"
        Me.Cmd_Check_Server.Name = "Cmd_Check_Server"
        Me.Panel3.Controls.Add(Me.Cmd_Check_Server)
        '
        'Tab_Appointment
        '
        Me.Tab_Appointment.Name = "Tab_Appointment"
        Me.Tab_Appointment.Text = "Appointment"
        Me.Tab_Appointment.AutoScroll = True
        Me.Label21.Location = New System.Drawing.Point(8, 11)
        Me.Label21.Size = New System.Drawing.Size(220, 24)
        Me.Label21.Text = "Shop Open Time"
        Me.Tab_Appointment.Controls.Add(Me.Label21)
        Me.DT_Shop_Open_Time.Location = New System.Drawing.Point(233, 8)
        Me.DT_Shop_Open_Time.Size = New System.Drawing.Size(220, 24)
        Me.DT_Shop_Open_Time.Name = "DT_Shop_Open_Time"
        Me.Tab_Appointment.Controls.Add(Me.DT_Shop_Open_Time)
        Me.Label22.Location = New System.Drawing.Point(8, 45)
        Me.Label22.Size = New System.Drawing.Size(220, 24)
        Me.Label22.Text = "Shop Close Time"
        Me.Tab_Appointment.Controls.Add(Me.Label22)
        Me.DT_Shop_Close_Time.Location = New System.Drawing.Point(233, 42)
        Me.DT_Shop_Close_Time.Size = New System.Drawing.Size(220, 24)
        Me.DT_Shop_Close_Time.Name = "DT_Shop_Close_Time"
        Me.Tab_Appointment.Controls.Add(Me.DT_Shop_Close_Time)
        Me.Label23.Location = New System.Drawing.Point(8, 79)
        Me.Label23.Size = New System.Drawing.Size(220, 24)
        Me.Label23.Text = "Open Hours"
        Me.Tab_Appointment.Controls.Add(Me.Label23)
        Me.TextBox1.Location = New System.Drawing.Point(233, 76)
        Me.TextBox1.Size = New System.Drawing.Size(220, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.Tab_Appointment.Controls.Add(Me.TextBox1)
        Me.Cmd_MB_Save_Time.Location = New System.Drawing.Point(8, 110)
        Me.Cmd_MB_Save_Time.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_MB_Save_Time.Text = "Save Time"
        Me.Cmd_MB_Save_Time.Name = "Cmd_MB_Save_Time"
        Me.Tab_Appointment.Controls.Add(Me.Cmd_MB_Save_Time)
        '
        'Cloud_Server_Detail
        '
        Me.Cloud_Server_Detail.Name = "Cloud_Server_Detail"
        Me.Cloud_Server_Detail.Text = "Cloud Server Detail"
        Me.Cloud_Server_Detail.AutoScroll = True
        Me.Cloud_Server_Detail.Controls.Add(Me.Panel5)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.AutoScroll = True
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Label24.Location = New System.Drawing.Point(8, 11)
        Me.Label24.Size = New System.Drawing.Size(220, 24)
        Me.Label24.Text = "Cloud Server Name"
        Me.Panel5.Controls.Add(Me.Label24)
        Me.Txt_Cloud_Server_Name.Location = New System.Drawing.Point(233, 8)
        Me.Txt_Cloud_Server_Name.Size = New System.Drawing.Size(220, 24)
        Me.Txt_Cloud_Server_Name.Name = "Txt_Cloud_Server_Name"
        Me.Panel5.Controls.Add(Me.Txt_Cloud_Server_Name)
        Me.Label25.Location = New System.Drawing.Point(8, 45)
        Me.Label25.Size = New System.Drawing.Size(220, 24)
        Me.Label25.Text = "Cloud DB Name"
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Txt_Cloud_DB_Name.Location = New System.Drawing.Point(233, 42)
        Me.Txt_Cloud_DB_Name.Size = New System.Drawing.Size(220, 24)
        Me.Txt_Cloud_DB_Name.Name = "Txt_Cloud_DB_Name"
        Me.Panel5.Controls.Add(Me.Txt_Cloud_DB_Name)
        Me.Label26.Location = New System.Drawing.Point(8, 79)
        Me.Label26.Size = New System.Drawing.Size(220, 24)
        Me.Label26.Text = "Cloud DB User Name"
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Txt_Cloud_DB_User_Name.Location = New System.Drawing.Point(233, 76)
        Me.Txt_Cloud_DB_User_Name.Size = New System.Drawing.Size(220, 24)
        Me.Txt_Cloud_DB_User_Name.Name = "Txt_Cloud_DB_User_Name"
        Me.Panel5.Controls.Add(Me.Txt_Cloud_DB_User_Name)
        Me.Label28.Location = New System.Drawing.Point(8, 113)
        Me.Label28.Size = New System.Drawing.Size(220, 24)
        Me.Label28.Text = "Cloud DB Pwd"
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Txt_Cloud_DB_Pwd.Location = New System.Drawing.Point(233, 110)
        Me.Txt_Cloud_DB_Pwd.Size = New System.Drawing.Size(220, 24)
        Me.Txt_Cloud_DB_Pwd.Name = "Txt_Cloud_DB_Pwd"
        Me.Panel5.Controls.Add(Me.Txt_Cloud_DB_Pwd)
        Me.Cmd_Test_Cloud_Server.Location = New System.Drawing.Point(8, 144)
        Me.Cmd_Test_Cloud_Server.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Test_Cloud_Server.Text = "Test Cloud Server"
        Me.Cmd_Test_Cloud_Server.Name = "Cmd_Test_Cloud_Server"
        Me.Panel5.Controls.Add(Me.Cmd_Test_Cloud_Server)
        Me.Cmd_Save_Cloud_Server_Settings.Location = New System.Drawing.Point(8, 178)
        Me.Cmd_Save_Cloud_Server_Settings.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Save_Cloud_Server_Settings.Text = "Save Cloud Server Settings"
        Me.Cmd_Save_Cloud_Server_Settings.Name = "Cmd_Save_Cloud_Server_Settings"
        Me.Panel5.Controls.Add(Me.Cmd_Save_Cloud_Server_Settings)
        '
        'API_Ref_No
        '
        Me.API_Ref_No.Name = "API_Ref_No"
        Me.API_Ref_No.Text = "API Ref No"
        Me.API_Ref_No.AutoScroll = True
        Me.Label27.Location = New System.Drawing.Point(8, 11)
        Me.Label27.Size = New System.Drawing.Size(220, 24)
        Me.Label27.Text = "API Ref No"
        Me.API_Ref_No.Controls.Add(Me.Label27)
        Me.Txt_API_Ref_No.Location = New System.Drawing.Point(233, 8)
        Me.Txt_API_Ref_No.Size = New System.Drawing.Size(220, 24)
        Me.Txt_API_Ref_No.Name = "Txt_API_Ref_No"
        Me.API_Ref_No.Controls.Add(Me.Txt_API_Ref_No)
        Me.Cmd_API_Ref_No.Location = New System.Drawing.Point(8, 42)
        Me.Cmd_API_Ref_No.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_API_Ref_No.Text = "API Ref No"
        Me.Cmd_API_Ref_No.Name = "Cmd_API_Ref_No"
        Me.API_Ref_No.Controls.Add(Me.Cmd_API_Ref_No)
        '
        'Tab_Setting02
        '
        Me.Tab_Setting02.Name = "Tab_Setting02"
        Me.Tab_Setting02.Text = "Setting 2"
        Me.Tab_Setting02.AutoScroll = True
        Me.Tab_Setting02.Controls.Add(Me.Panel4)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.AutoScroll = True
        Me.Tab_Setting02.Controls.Add(Me.Panel6)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Height = 120
        Me.Panel6.AutoScroll = True
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Label29.Location = New System.Drawing.Point(8, 11)
        Me.Label29.Size = New System.Drawing.Size(220, 24)
        Me.Label29.Text = "item button height"
        Me.Panel4.Controls.Add(Me.Label29)
        Me.db_item_button_height.Location = New System.Drawing.Point(233, 8)
        Me.db_item_button_height.Size = New System.Drawing.Size(220, 24)
        Me.db_item_button_height.Name = "db_item_button_height"
        Me.Panel4.Controls.Add(Me.db_item_button_height)
        Me.Label30.Location = New System.Drawing.Point(8, 45)
        Me.Label30.Size = New System.Drawing.Size(220, 24)
        Me.Label30.Text = "item button width"
        Me.Panel4.Controls.Add(Me.Label30)
        Me.db_item_button_width.Location = New System.Drawing.Point(233, 42)
        Me.db_item_button_width.Size = New System.Drawing.Size(220, 24)
        Me.db_item_button_width.Name = "db_item_button_width"
        Me.Panel4.Controls.Add(Me.db_item_button_width)
        Me.Label31.Location = New System.Drawing.Point(8, 79)
        Me.Label31.Size = New System.Drawing.Size(220, 24)
        Me.Label31.Text = "item total in Frame"
        Me.Panel4.Controls.Add(Me.Label31)
        Me.db_item_total_in_Frame.Location = New System.Drawing.Point(233, 76)
        Me.db_item_total_in_Frame.Size = New System.Drawing.Size(220, 24)
        Me.db_item_total_in_Frame.Name = "db_item_total_in_Frame"
        Me.Panel4.Controls.Add(Me.db_item_total_in_Frame)
        Me.Label32.Location = New System.Drawing.Point(8, 113)
        Me.Label32.Size = New System.Drawing.Size(220, 24)
        Me.Label32.Text = "item per row"
        Me.Panel4.Controls.Add(Me.Label32)
        Me.db_item_per_row.Location = New System.Drawing.Point(233, 110)
        Me.db_item_per_row.Size = New System.Drawing.Size(220, 24)
        Me.db_item_per_row.Name = "db_item_per_row"
        Me.Panel4.Controls.Add(Me.db_item_per_row)
        Me.Cmd_Item_Button_Sample_Size.Location = New System.Drawing.Point(8, 144)
        Me.Cmd_Item_Button_Sample_Size.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Item_Button_Sample_Size.Text = "Item Button Sample Size"
        Me.Cmd_Item_Button_Sample_Size.Name = "Cmd_Item_Button_Sample_Size"
        Me.Panel4.Controls.Add(Me.Cmd_Item_Button_Sample_Size)
        Me.Cmd_Item_Button_Save.Location = New System.Drawing.Point(8, 178)
        Me.Cmd_Item_Button_Save.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Item_Button_Save.Text = "Item Button Save"
        Me.Cmd_Item_Button_Save.Name = "Cmd_Item_Button_Save"
        Me.Panel4.Controls.Add(Me.Cmd_Item_Button_Save)
        Me.Cmd_Item_Button_Default_Value.Location = New System.Drawing.Point(8, 212)
        Me.Cmd_Item_Button_Default_Value.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Item_Button_Default_Value.Text = "Item Button Default Value"
        Me.Cmd_Item_Button_Default_Value.Name = "Cmd_Item_Button_Default_Value"
        Me.Panel4.Controls.Add(Me.Cmd_Item_Button_Default_Value)
        Me.Label33.Location = New System.Drawing.Point(8, 249)
        Me.Label33.Size = New System.Drawing.Size(220, 24)
        Me.Label33.Text = "Group Button Height"
        Me.Panel4.Controls.Add(Me.Label33)
        Me.Db_Group_Button_Height.Location = New System.Drawing.Point(233, 246)
        Me.Db_Group_Button_Height.Size = New System.Drawing.Size(220, 24)
        Me.Db_Group_Button_Height.Name = "Db_Group_Button_Height"
        Me.Panel4.Controls.Add(Me.Db_Group_Button_Height)
        Me.Cmd_MB_Group_Button.Location = New System.Drawing.Point(8, 280)
        Me.Cmd_MB_Group_Button.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_MB_Group_Button.Text = "Group Button"
        Me.Cmd_MB_Group_Button.Name = "Cmd_MB_Group_Button"
        Me.Panel4.Controls.Add(Me.Cmd_MB_Group_Button)
        Me.Label34.Location = New System.Drawing.Point(8, 317)
        Me.Label34.Size = New System.Drawing.Size(220, 24)
        Me.Label34.Text = "Invoice pre fix"
        Me.Panel4.Controls.Add(Me.Label34)
        Me.Txt_Invoice_pre_fix.Location = New System.Drawing.Point(233, 314)
        Me.Txt_Invoice_pre_fix.Size = New System.Drawing.Size(220, 24)
        Me.Txt_Invoice_pre_fix.Name = "Txt_Invoice_pre_fix"
        Me.Panel4.Controls.Add(Me.Txt_Invoice_pre_fix)
        Me.Label35.Location = New System.Drawing.Point(8, 351)
        Me.Label35.Size = New System.Drawing.Size(220, 24)
        Me.Label35.Text = "Invoice Sub fix"
        Me.Panel4.Controls.Add(Me.Label35)
        Me.Txt_Invoice_Sub_fix.Location = New System.Drawing.Point(233, 348)
        Me.Txt_Invoice_Sub_fix.Size = New System.Drawing.Size(220, 24)
        Me.Txt_Invoice_Sub_fix.Name = "Txt_Invoice_Sub_fix"
        Me.Panel4.Controls.Add(Me.Txt_Invoice_Sub_fix)
        Me.Label36.Location = New System.Drawing.Point(8, 385)
        Me.Label36.Size = New System.Drawing.Size(220, 24)
        Me.Label36.Text = "invoice length"
        Me.Panel4.Controls.Add(Me.Label36)
        Me.db_invoice_length.Location = New System.Drawing.Point(233, 382)
        Me.db_invoice_length.Size = New System.Drawing.Size(220, 24)
        Me.db_invoice_length.Name = "db_invoice_length"
        Me.Panel4.Controls.Add(Me.db_invoice_length)
        Me.Cmd_MB_DineIN.Location = New System.Drawing.Point(8, 416)
        Me.Cmd_MB_DineIN.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_MB_DineIN.Text = "DineIN"
        Me.Cmd_MB_DineIN.Name = "Cmd_MB_DineIN"
        Me.Panel4.Controls.Add(Me.Cmd_MB_DineIN)
        Me.Cmd_MB_Counter.Location = New System.Drawing.Point(8, 450)
        Me.Cmd_MB_Counter.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_MB_Counter.Text = "Counter"
        Me.Cmd_MB_Counter.Name = "Cmd_MB_Counter"
        Me.Panel4.Controls.Add(Me.Cmd_MB_Counter)
        Me.Cmd_MB_Delivery.Location = New System.Drawing.Point(478, 8)
        Me.Cmd_MB_Delivery.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_MB_Delivery.Text = "Delivery"
        Me.Cmd_MB_Delivery.Name = "Cmd_MB_Delivery"
        Me.Panel4.Controls.Add(Me.Cmd_MB_Delivery)
        Me.Cmd_MB_Corporate.Location = New System.Drawing.Point(478, 42)
        Me.Cmd_MB_Corporate.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_MB_Corporate.Text = "Corporate"
        Me.Cmd_MB_Corporate.Name = "Cmd_MB_Corporate"
        Me.Panel4.Controls.Add(Me.Cmd_MB_Corporate)
        Me.Cmd_Mb_Button.Location = New System.Drawing.Point(478, 76)
        Me.Cmd_Mb_Button.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Mb_Button.Text = "Button Colour"
        Me.Cmd_Mb_Button.Name = "Cmd_Mb_Button"
        Me.Panel4.Controls.Add(Me.Cmd_Mb_Button)
        Me.Cmd_MB_Color_Pickup.Location = New System.Drawing.Point(478, 110)
        Me.Cmd_MB_Color_Pickup.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_MB_Color_Pickup.Text = "Color Pickup"
        Me.Cmd_MB_Color_Pickup.Name = "Cmd_MB_Color_Pickup"
        Me.Panel4.Controls.Add(Me.Cmd_MB_Color_Pickup)
        Me.Cmd_Default_Color.Location = New System.Drawing.Point(478, 144)
        Me.Cmd_Default_Color.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Default_Color.Text = "Default Color"
        Me.Cmd_Default_Color.Name = "Cmd_Default_Color"
        Me.Panel4.Controls.Add(Me.Cmd_Default_Color)
        '
        'Panel6
        '
        Me.Panel6.Name = "Panel6"
        Me.Label37.Location = New System.Drawing.Point(8, 11)
        Me.Label37.Size = New System.Drawing.Size(220, 24)
        Me.Label37.Text = "Credit Card Detail Required"
        Me.Panel6.Controls.Add(Me.Label37)
        Me.Cbo_Credit_Card_Detail_Required.Location = New System.Drawing.Point(233, 8)
        Me.Cbo_Credit_Card_Detail_Required.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Credit_Card_Detail_Required.Name = "Cbo_Credit_Card_Detail_Required"
        Me.Panel6.Controls.Add(Me.Cbo_Credit_Card_Detail_Required)
        Me.Label38.Location = New System.Drawing.Point(8, 45)
        Me.Label38.Size = New System.Drawing.Size(220, 24)
        Me.Label38.Text = "Credit Card Approve Code Required"
        Me.Panel6.Controls.Add(Me.Label38)
        Me.Cbo_Credit_Card_Approve_Code_Required.Location = New System.Drawing.Point(233, 42)
        Me.Cbo_Credit_Card_Approve_Code_Required.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Credit_Card_Approve_Code_Required.Name = "Cbo_Credit_Card_Approve_Code_Required"
        Me.Panel6.Controls.Add(Me.Cbo_Credit_Card_Approve_Code_Required)
        Me.Cmd_Save_Credit_Card_And_Approv_Code.Location = New System.Drawing.Point(8, 76)
        Me.Cmd_Save_Credit_Card_And_Approv_Code.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Save_Credit_Card_And_Approv_Code.Text = "Save Credit Card And Approv Code"
        Me.Cmd_Save_Credit_Card_And_Approv_Code.Name = "Cmd_Save_Credit_Card_And_Approv_Code"
        Me.Panel6.Controls.Add(Me.Cmd_Save_Credit_Card_And_Approv_Code)
        '
        'TabControl1
        '
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabPages.Add(Me.Tab_Setting01)
        Me.Tab_Setting01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.TabPages.Add(Me.Tab_Setting02)
        Me.Tab_Setting02.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.TabPages.Add(Me.Tab_Remote_Server)
        Me.Tab_Remote_Server.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.TabPages.Add(Me.Tab_Appointment)
        Me.Tab_Appointment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.TabPages.Add(Me.Cloud_Server_Detail)
        Me.Cloud_Server_Detail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.TabPages.Add(Me.API_Ref_No)
        Me.API_Ref_No.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Tab_Setting01
        '
        Me.Tab_Setting01.Name = "Tab_Setting01"
        Me.Tab_Setting01.Text = "Setting 1"
        Me.Tab_Setting01.AutoScroll = True
        Me.lbl_DateFormat.Location = New System.Drawing.Point(8, 11)
        Me.lbl_DateFormat.Size = New System.Drawing.Size(220, 24)
        Me.lbl_DateFormat.Text = "DateFormat"
        Me.Tab_Setting01.Controls.Add(Me.lbl_DateFormat)
        Me.Cbo_DateFormat.Location = New System.Drawing.Point(233, 8)
        Me.Cbo_DateFormat.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_DateFormat.Name = "Cbo_DateFormat"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_DateFormat)
        Me.Label39.Location = New System.Drawing.Point(8, 45)
        Me.Label39.Size = New System.Drawing.Size(220, 24)
        Me.Label39.Text = "Rate Decimal"
        Me.Tab_Setting01.Controls.Add(Me.Label39)
        Me.Db_Rate_Decimal.Location = New System.Drawing.Point(233, 42)
        Me.Db_Rate_Decimal.Size = New System.Drawing.Size(220, 24)
        Me.Db_Rate_Decimal.Name = "Db_Rate_Decimal"
        Me.Tab_Setting01.Controls.Add(Me.Db_Rate_Decimal)
        Me.Label40.Location = New System.Drawing.Point(8, 79)
        Me.Label40.Size = New System.Drawing.Size(220, 24)
        Me.Label40.Text = "Qty Decimal"
        Me.Tab_Setting01.Controls.Add(Me.Label40)
        Me.Db_Qty_Decimal.Location = New System.Drawing.Point(233, 76)
        Me.Db_Qty_Decimal.Size = New System.Drawing.Size(220, 24)
        Me.Db_Qty_Decimal.Name = "Db_Qty_Decimal"
        Me.Tab_Setting01.Controls.Add(Me.Db_Qty_Decimal)
        Me.Label43.Location = New System.Drawing.Point(8, 113)
        Me.Label43.Size = New System.Drawing.Size(220, 24)
        Me.Label43.Text = "Code Req IN Receipt"
        Me.Tab_Setting01.Controls.Add(Me.Label43)
        Me.Cbo_Code_Req_IN_Receipt.Location = New System.Drawing.Point(233, 110)
        Me.Cbo_Code_Req_IN_Receipt.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Code_Req_IN_Receipt.Name = "Cbo_Code_Req_IN_Receipt"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Code_Req_IN_Receipt)
        Me.Label42.Location = New System.Drawing.Point(8, 147)
        Me.Label42.Size = New System.Drawing.Size(220, 24)
        Me.Label42.Text = "Stock Deduction RealTime"
        Me.Tab_Setting01.Controls.Add(Me.Label42)
        Me.Cbo_Stock_Deduction_RealTime.Location = New System.Drawing.Point(233, 144)
        Me.Cbo_Stock_Deduction_RealTime.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Stock_Deduction_RealTime.Name = "Cbo_Stock_Deduction_RealTime"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Stock_Deduction_RealTime)
        Me.Label41.Location = New System.Drawing.Point(8, 181)
        Me.Label41.Size = New System.Drawing.Size(220, 24)
        Me.Label41.Text = "MCB"
        Me.Tab_Setting01.Controls.Add(Me.Label41)
        Me.CBO_MCB.Location = New System.Drawing.Point(233, 178)
        Me.CBO_MCB.Size = New System.Drawing.Size(220, 24)
        Me.CBO_MCB.Name = "CBO_MCB"
        Me.Tab_Setting01.Controls.Add(Me.CBO_MCB)
        Me.Label46.Location = New System.Drawing.Point(8, 215)
        Me.Label46.Size = New System.Drawing.Size(220, 24)
        Me.Label46.Text = "KOT REQUIRED"
        Me.Tab_Setting01.Controls.Add(Me.Label46)
        Me.Cbo_KOT_REQUIRED.Location = New System.Drawing.Point(233, 212)
        Me.Cbo_KOT_REQUIRED.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_KOT_REQUIRED.Name = "Cbo_KOT_REQUIRED"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_KOT_REQUIRED)
        Me.Label45.Location = New System.Drawing.Point(8, 249)
        Me.Label45.Size = New System.Drawing.Size(220, 24)
        Me.Label45.Text = "Deno REQUIRED"
        Me.Tab_Setting01.Controls.Add(Me.Label45)
        Me.Cbo_Deno_REQUIRED.Location = New System.Drawing.Point(233, 246)
        Me.Cbo_Deno_REQUIRED.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Deno_REQUIRED.Name = "Cbo_Deno_REQUIRED"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Deno_REQUIRED)
        Me.lbl_Sp_Bosnia_Printing.Location = New System.Drawing.Point(8, 283)
        Me.lbl_Sp_Bosnia_Printing.Size = New System.Drawing.Size(220, 24)
        Me.lbl_Sp_Bosnia_Printing.Text = "Sp Bosnia Printing"
        Me.Tab_Setting01.Controls.Add(Me.lbl_Sp_Bosnia_Printing)
        Me.Cbo_Sp_Bosnia_Printing.Location = New System.Drawing.Point(233, 280)
        Me.Cbo_Sp_Bosnia_Printing.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Sp_Bosnia_Printing.Name = "Cbo_Sp_Bosnia_Printing"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Sp_Bosnia_Printing)
        Me.Label44.Location = New System.Drawing.Point(8, 317)
        Me.Label44.Size = New System.Drawing.Size(220, 24)
        Me.Label44.Text = "Duplicate Printing Allow"
        Me.Tab_Setting01.Controls.Add(Me.Label44)
        Me.Cbo_Duplicate_Printing_Allow.Location = New System.Drawing.Point(233, 314)
        Me.Cbo_Duplicate_Printing_Allow.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Duplicate_Printing_Allow.Name = "Cbo_Duplicate_Printing_Allow"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Duplicate_Printing_Allow)
        Me.Label47.Location = New System.Drawing.Point(8, 351)
        Me.Label47.Size = New System.Drawing.Size(220, 24)
        Me.Label47.Text = "CashierName In ReceiptP"
        Me.Tab_Setting01.Controls.Add(Me.Label47)
        Me.Cbo_CashierName_In_ReceiptP.Location = New System.Drawing.Point(233, 348)
        Me.Cbo_CashierName_In_ReceiptP.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_CashierName_In_ReceiptP.Name = "Cbo_CashierName_In_ReceiptP"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_CashierName_In_ReceiptP)
        Me.Label48.Location = New System.Drawing.Point(8, 385)
        Me.Label48.Size = New System.Drawing.Size(220, 24)
        Me.Label48.Text = "KOT With Code"
        Me.Tab_Setting01.Controls.Add(Me.Label48)
        Me.Cbo_KOT_With_Code.Location = New System.Drawing.Point(233, 382)
        Me.Cbo_KOT_With_Code.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_KOT_With_Code.Name = "Cbo_KOT_With_Code"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_KOT_With_Code)
        Me.Label49.Location = New System.Drawing.Point(8, 419)
        Me.Label49.Size = New System.Drawing.Size(220, 24)
        Me.Label49.Text = "Bill Receipt Print Style"
        Me.Tab_Setting01.Controls.Add(Me.Label49)
        Me.Cbo_Bill_Receipt_Print_Style.Location = New System.Drawing.Point(233, 416)
        Me.Cbo_Bill_Receipt_Print_Style.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Bill_Receipt_Print_Style.Name = "Cbo_Bill_Receipt_Print_Style"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Bill_Receipt_Print_Style)
        Me.Label50.Location = New System.Drawing.Point(8, 453)
        Me.Label50.Size = New System.Drawing.Size(220, 24)
        Me.Label50.Text = "ZeroValueRequired"
        Me.Tab_Setting01.Controls.Add(Me.Label50)
        Me.Cbo_ZeroValueRequired.Location = New System.Drawing.Point(233, 450)
        Me.Cbo_ZeroValueRequired.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_ZeroValueRequired.Name = "Cbo_ZeroValueRequired"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_ZeroValueRequired)
        Me.Label52.Location = New System.Drawing.Point(478, 11)
        Me.Label52.Size = New System.Drawing.Size(220, 24)
        Me.Label52.Text = "Second Language"
        Me.Tab_Setting01.Controls.Add(Me.Label52)
        Me.Cbo_Second_Language.Location = New System.Drawing.Point(703, 8)
        Me.Cbo_Second_Language.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Second_Language.Name = "Cbo_Second_Language"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Second_Language)
        Me.Label51.Location = New System.Drawing.Point(478, 45)
        Me.Label51.Size = New System.Drawing.Size(220, 24)
        Me.Label51.Text = "Type Of Business"
        Me.Tab_Setting01.Controls.Add(Me.Label51)
        Me.Cbo_Type_Of_Business.Location = New System.Drawing.Point(703, 42)
        Me.Cbo_Type_Of_Business.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Type_Of_Business.Name = "Cbo_Type_Of_Business"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Type_Of_Business)
        Me.Label53.Location = New System.Drawing.Point(478, 79)
        Me.Label53.Size = New System.Drawing.Size(220, 24)
        Me.Label53.Text = "TAX Country"
        Me.Tab_Setting01.Controls.Add(Me.Label53)
        Me.Cbo_TAX_Country.Location = New System.Drawing.Point(703, 76)
        Me.Cbo_TAX_Country.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_TAX_Country.Name = "Cbo_TAX_Country"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_TAX_Country)
        Me.Chk_CDSR.Location = New System.Drawing.Point(478, 110)
        Me.Chk_CDSR.Size = New System.Drawing.Size(445, 30)
        Me.Chk_CDSR.Text = "CDSR"
        Me.Chk_CDSR.Name = "Chk_CDSR"
        Me.Tab_Setting01.Controls.Add(Me.Chk_CDSR)
        Me.Label54.Location = New System.Drawing.Point(478, 147)
        Me.Label54.Size = New System.Drawing.Size(220, 24)
        Me.Label54.Text = "KOT Combo Name Required"
        Me.Tab_Setting01.Controls.Add(Me.Label54)
        Me.Cbo_KOT_Combo_Name_Required.Location = New System.Drawing.Point(703, 144)
        Me.Cbo_KOT_Combo_Name_Required.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_KOT_Combo_Name_Required.Name = "Cbo_KOT_Combo_Name_Required"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_KOT_Combo_Name_Required)
        Me.Chk_Return_Remark_Y_N.Location = New System.Drawing.Point(478, 178)
        Me.Chk_Return_Remark_Y_N.Size = New System.Drawing.Size(445, 30)
        Me.Chk_Return_Remark_Y_N.Text = "Return Remark Y N"
        Me.Chk_Return_Remark_Y_N.Name = "Chk_Return_Remark_Y_N"
        Me.Tab_Setting01.Controls.Add(Me.Chk_Return_Remark_Y_N)
        Me.Cmd_Save_Company_MCB.Location = New System.Drawing.Point(478, 212)
        Me.Cmd_Save_Company_MCB.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_Save_Company_MCB.Text = "Save Company MCB"
        Me.Cmd_Save_Company_MCB.Name = "Cmd_Save_Company_MCB"
        Me.Tab_Setting01.Controls.Add(Me.Cmd_Save_Company_MCB)
        Me.Cmd_MCB_Message.Location = New System.Drawing.Point(478, 246)
        Me.Cmd_MCB_Message.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_MCB_Message.Text = "MCB Message"
        Me.Cmd_MCB_Message.Name = "Cmd_MCB_Message"
        Me.Tab_Setting01.Controls.Add(Me.Cmd_MCB_Message)
        Me.Label55.Location = New System.Drawing.Point(478, 283)
        Me.Label55.Size = New System.Drawing.Size(220, 24)
        Me.Label55.Text = "Corporate Rate To Default Rate"
        Me.Tab_Setting01.Controls.Add(Me.Label55)
        Me.Cbo_Corporate_Rate_To_Default_Rate.Location = New System.Drawing.Point(703, 280)
        Me.Cbo_Corporate_Rate_To_Default_Rate.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Corporate_Rate_To_Default_Rate.Name = "Cbo_Corporate_Rate_To_Default_Rate"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Corporate_Rate_To_Default_Rate)
        Me.Label56.Location = New System.Drawing.Point(478, 317)
        Me.Label56.Size = New System.Drawing.Size(220, 24)
        Me.Label56.Text = "POP UP Required For Min Stk Lev"
        Me.Tab_Setting01.Controls.Add(Me.Label56)
        Me.Cbo_POP_UP_Required_For_Min_Stk_Lev.Location = New System.Drawing.Point(703, 314)
        Me.Cbo_POP_UP_Required_For_Min_Stk_Lev.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_POP_UP_Required_For_Min_Stk_Lev.Name = "Cbo_POP_UP_Required_For_Min_Stk_Lev"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_POP_UP_Required_For_Min_Stk_Lev)
        Me.Label57.Location = New System.Drawing.Point(478, 351)
        Me.Label57.Size = New System.Drawing.Size(220, 24)
        Me.Label57.Text = "Negative Stock Allowed"
        Me.Tab_Setting01.Controls.Add(Me.Label57)
        Me.Cbo_Negative_Stock_Allowed.Location = New System.Drawing.Point(703, 348)
        Me.Cbo_Negative_Stock_Allowed.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Negative_Stock_Allowed.Name = "Cbo_Negative_Stock_Allowed"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Negative_Stock_Allowed)
        Me.Label60.Location = New System.Drawing.Point(478, 385)
        Me.Label60.Size = New System.Drawing.Size(220, 24)
        Me.Label60.Text = "Tax Option Required"
        Me.Tab_Setting01.Controls.Add(Me.Label60)
        Me.Cbo_Tax_Option_Required.Location = New System.Drawing.Point(703, 382)
        Me.Cbo_Tax_Option_Required.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Tax_Option_Required.Name = "Cbo_Tax_Option_Required"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Tax_Option_Required)
        Me.lbl_KOT_Print_ONTHESPOT.Location = New System.Drawing.Point(478, 419)
        Me.lbl_KOT_Print_ONTHESPOT.Size = New System.Drawing.Size(220, 24)
        Me.lbl_KOT_Print_ONTHESPOT.Text = "KOT Print ONTHESPOT"
        Me.Tab_Setting01.Controls.Add(Me.lbl_KOT_Print_ONTHESPOT)
        Me.Cbo_KOT_Print_ONTHESPOT.Location = New System.Drawing.Point(703, 416)
        Me.Cbo_KOT_Print_ONTHESPOT.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_KOT_Print_ONTHESPOT.Name = "Cbo_KOT_Print_ONTHESPOT"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_KOT_Print_ONTHESPOT)
        Me.Cmd_MB_Active_Language.Location = New System.Drawing.Point(478, 450)
        Me.Cmd_MB_Active_Language.Size = New System.Drawing.Size(445, 30)
        Me.Cmd_MB_Active_Language.Text = "Active Language"
        Me.Cmd_MB_Active_Language.Name = "Cmd_MB_Active_Language"
        Me.Tab_Setting01.Controls.Add(Me.Cmd_MB_Active_Language)
        Me.Label61.Location = New System.Drawing.Point(948, 11)
        Me.Label61.Size = New System.Drawing.Size(220, 24)
        Me.Label61.Text = "ExcelFile Store Required AF CashOut"
        Me.Tab_Setting01.Controls.Add(Me.Label61)
        Me.Cbo_ExcelFile_Store_Required_AF_CashOut.Location = New System.Drawing.Point(1173, 8)
        Me.Cbo_ExcelFile_Store_Required_AF_CashOut.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_ExcelFile_Store_Required_AF_CashOut.Name = "Cbo_ExcelFile_Store_Required_AF_CashOut"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_ExcelFile_Store_Required_AF_CashOut)
        Me.Label62.Location = New System.Drawing.Point(948, 45)
        Me.Label62.Size = New System.Drawing.Size(220, 24)
        Me.Label62.Text = "Void Item BF Save Required In Sale Summary"
        Me.Tab_Setting01.Controls.Add(Me.Label62)
        Me.Cbo_Void_Item_BF_Save_Required_In_Sale_Summary.Location = New System.Drawing.Point(1173, 42)
        Me.Cbo_Void_Item_BF_Save_Required_In_Sale_Summary.Size = New System.Drawing.Size(220, 24)
        Me.Cbo_Void_Item_BF_Save_Required_In_Sale_Summary.Name = "Cbo_Void_Item_BF_Save_Required_In_Sale_Summary"
        Me.Tab_Setting01.Controls.Add(Me.Cbo_Void_Item_BF_Save_Required_In_Sale_Summary)
        Me.Label58.Location = New System.Drawing.Point(948, 79)
        Me.Label58.Size = New System.Drawing.Size(220, 24)
        Me.Label58.Text = "Tax Per"
        Me.Tab_Setting01.Controls.Add(Me.Label58)
        Me.DB_Tax_Per.Location = New System.Drawing.Point(1173, 76)
        Me.DB_Tax_Per.Size = New System.Drawing.Size(220, 24)
        Me.DB_Tax_Per.Name = "DB_Tax_Per"
        Me.Tab_Setting01.Controls.Add(Me.DB_Tax_Per)
        Me.Label59.Location = New System.Drawing.Point(948, 113)
        Me.Label59.Size = New System.Drawing.Size(220, 24)
        Me.Label59.Text = "Fix Discount Per"
        Me.Tab_Setting01.Controls.Add(Me.Label59)
        Me.Db_Fix_Discount_Per.Location = New System.Drawing.Point(1173, 110)
        Me.Db_Fix_Discount_Per.Size = New System.Drawing.Size(220, 24)
        Me.Db_Fix_Discount_Per.Name = "Db_Fix_Discount_Per"
        Me.Tab_Setting01.Controls.Add(Me.Db_Fix_Discount_Per)
        '
        'Frm_Location_Information
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Height = 250
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Height = 50
        Me.Grp_Other_Settings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grp_Other_Settings.Text = "Other Settings"
        Me.ClientSize = New System.Drawing.Size(1000, 720)
        Me.Controls.Add(Me.Grp_Other_Settings)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Location_Information"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Location Information"
        Me.ResumeLayout(False)
    End Sub

End Class
