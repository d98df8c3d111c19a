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
    Friend WithEvents Cmd_MB_Remov_Settings As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Txt_RServer_PWD_POLICY As System.Windows.Forms.TextBox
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

End Class
