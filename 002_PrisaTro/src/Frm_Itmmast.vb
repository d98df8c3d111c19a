' Declares part of the Frm_Itmmast form: the controls on its ingredients, per-country tax and
' MC/SC percentage tabs, their import and export buttons, and the fields that hold form state. The
' constructor first builds the controls through InitializeComponent. It then copies the
' connection, user, location and menu values it receives into instance fields. Because the class
' is Partial, these members merge with the class's other declarations into one type.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports ThinkSoftLib001.ThinkSoftLib001


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Itmmast
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These WithEvents controls let the form's event handlers attach with Handles clauses, and the
    ''' handlers stay attached when a control reference is replaced.
    ''' </summary>
    Friend WithEvents fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Tab_Ingredients As System.Windows.Forms.TabPage
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Txt_Ingredients As System.Windows.Forms.RichTextBox
    Friend WithEvents TAX_Country As System.Windows.Forms.TabPage
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Import_Price As System.Windows.Forms.Button
    Friend WithEvents Cmd_Import_TAX As System.Windows.Forms.Button
    Friend WithEvents Cmd_Export_TAX As System.Windows.Forms.Button
    Friend WithEvents lbl_TAX_Message As System.Windows.Forms.Label
    Friend WithEvents Cbo_TAX_Price_Mode As System.Windows.Forms.ComboBox
    Friend WithEvents db_TAX2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents db_TAX1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_Price_Mode As System.Windows.Forms.Label
    Friend WithEvents lbl_TAX2_NAME_value As System.Windows.Forms.Label
    Friend WithEvents Cmd_FI_TAX_NAME As System.Windows.Forms.Button
    Friend WithEvents Txt_TAX2_NAME As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TAX1_NAME As System.Windows.Forms.TextBox
    Friend WithEvents lbl_TAX2_NAME As System.Windows.Forms.Label
    Friend WithEvents lbl_TAX1_NAME As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lbl_TAX1_NAME_value As System.Windows.Forms.Label
    Friend WithEvents MC_SC As System.Windows.Forms.TabPage
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Import_MC_SC As System.Windows.Forms.Button
    Friend WithEvents Cmd_Export_MC_SC As System.Windows.Forms.Button
    Friend WithEvents db_SC_PER As System.Windows.Forms.NumericUpDown
    Friend WithEvents db_MC_PER As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label

    ''' <summary>
    ''' Reference fields such as this DataSet and the button arrays are Nothing until code assigns
    ''' them, so readers must expect Nothing before that.
    ''' </summary>
    Dim X_item_ds As DataSet
    Dim X_Array_Button() As Button
    Dim X_Array_MB_Button() As ThinkSoftLib001.ThinkSoftLib001
    Dim X_Array_TSI() As ToolStripItem
    Dim X_Frm_FI_Itmmast_Menu_Name As String
    Dim X_Delete_Button As Boolean
    Dim XX_Import_Data As Boolean
    ''' <summary>
    ''' These fields are declared without an As clause, so they are typed Object. They can hold any
    ''' value, such as an array, and member access on them is late-bound.
    ''' </summary>
    Dim X_Grid_Column
    Dim X_Grid_Column_Sample_Data
    Dim X_Grid_Column_location
    Dim X_Grid_Column_location_Sample
    Dim X_Grid_Column_Import_Recipe
    Dim X_Grid_Column_Import_Recipe_Sample
    Dim X_Grid_Column_SL_By_Code
    Dim X_Grid_Column_SL_By_Name
    Dim X_Grid_Column_Import_TAX
    Dim X_Grid_Column_Import_SP_BY_Code
    Dim X_Grid_Column_Import_SP_BY_Name
    Dim X_Grid_Column_Import_SC_MC
    Dim X_Grid_Column_Import_TAX_Sample


    ''' <summary>
    ''' The nine import-form fields are each of type Frm_Import_Standard_Form and all start as
    ''' Nothing.
    ''' </summary>
    Dim X_Form As Frm_Import_Standard_Form
    Dim X_Form_Location As Frm_Import_Standard_Form
    Dim X_Form_Recipe As Frm_Import_Standard_Form
    Dim X_Form_SL_By_Code As Frm_Import_Standard_Form
    Dim X_Form_SL_By_Name As Frm_Import_Standard_Form
    Dim X_Form_Import_TAX As Frm_Import_Standard_Form
    Dim X_Form_Import_SP_By_Code As Frm_Import_Standard_Form
    Dim X_Form_Import_SP_By_Name As Frm_Import_Standard_Form
    Dim X_Form_Import_MC_SC As Frm_Import_Standard_Form

    ''' <summary>
    ''' Together these fields hold the session and connection settings passed to the constructor,
    ''' plus action and load flags. Booleans start as False and strings as Nothing.
    ''' </summary>
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    Dim X_First_Load_KI As Boolean
    Dim XX_TAX_Country As String


    ''' <summary>
    ''' The default MC and SC percentages start at 0 until assigned.
    ''' </summary>
    Dim X_Default_Value_MC_PER As Double
    Dim X_Default_Value_SC_PER As Double

    ''' <summary>
    ''' X_Menu_Name is the menu ID the form was opened from.
    ''' </summary>
    Public Sub New(ByVal X_POS_Local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_Menu_Name As String)
        InitializeComponent()
        ' The parameters are copied into fields so that the form's methods can still use them
        ' after the constructor returns. The user name and password are kept unchanged.
        XX_POS_Local = X_POS_Local
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_Loc_Code = X_Loc_Code
        ' The menu ID is stored under a different name, X_Frm_FI_Itmmast_Menu_Name.
        X_Frm_FI_Itmmast_Menu_Name = X_Menu_Name
    End Sub

End Class
