' Declares the controls and private state of a Windows Forms window as one part of a partial
' class, and stores the session and database settings it is opened with. The constructor builds
' the controls first and then copies each argument into a private field, so other members of the
' class can read these values later. Dispose releases the component container before handing over
' to the base form.
Imports System.Data.SqlClient
Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_FI_Itmmast
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that any method with a Handles clause on one of these controls is
    ''' hooked up or released whenever a control instance is assigned to the field.
    ''' </summary>
    Friend WithEvents Cmd_Export_TAX As System.Windows.Forms.Button
    Friend WithEvents MC_SC As System.Windows.Forms.TabPage
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Import_MC_SC As System.Windows.Forms.Button
    Friend WithEvents Cmd_Export_MC_SC As System.Windows.Forms.Button
    Friend WithEvents db_SC_PER As System.Windows.Forms.NumericUpDown
    Friend WithEvents db_MC_PER As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Add_Category As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Import_Price As System.Windows.Forms.Button
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Db_Max_Allow_Discount_Per As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Chk_Handle_Inventory As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents db_MAX_STK_LEVEL As System.Windows.Forms.NumericUpDown
    Friend WithEvents db_MIN_STK_LEVEL As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Update_Item_Name_By_Code As System.Windows.Forms.Button
    Friend WithEvents Cmd_MB_Package As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Veg_Non_Veg As System.Windows.Forms.ComboBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TXT_ITEM_DESC_KOT As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TXT_ITEM_DESC_SL As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_MB_Item_desc_KOT_Import As ThinkSoftLib001.ThinkSoftLib001

    ''' <summary>
    ''' These fields start as Nothing, False or 0. Apart from those set in the constructor, they
    ''' keep these defaults until other members of the class assign them.
    ''' </summary>
    Dim X_item_ds As DataSet
    Dim X_Array_Button() As Button
    Dim X_Array_MB_Button() As ThinkSoftLib001.ThinkSoftLib001
    Dim X_Array_TSI() As ToolStripItem
    Dim X_Frm_FI_Itmmast_Menu_Name As String
    Dim X_Delete_Button As Boolean
    Dim XX_Import_Data As Boolean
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
    Dim X_Default_Value_MC_PER As Double
    Dim X_Default_Value_SC_PER As Double
    Dim XX_Station_ID As Short

    ''' <summary>
    ''' X_Menu_Name is the menu ID the form was opened from.
    ''' </summary>
    Public Sub New(ByVal X_POS_Local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_Menu_Name As String, ByVal X_Station_ID As Short)
        InitializeComponent()
        ' These assignments run after InitializeComponent. Any event raised while the controls are
        ' being built therefore still sees these fields at their defaults, such as Nothing for
        ' strings and 0 for the station ID.
        XX_POS_Local = X_POS_Local
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_Loc_Code = X_Loc_Code
        X_Frm_FI_Itmmast_Menu_Name = X_Menu_Name
        XX_Station_ID = X_Station_ID
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call, when disposing is True.
            ' It is skipped when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this call sits in Finally, the base form is still disposed even if disposing
            ' the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
