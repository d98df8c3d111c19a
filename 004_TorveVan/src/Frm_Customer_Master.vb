' Designer-side declaration of a customer or supplier master form. It declares the form's input
' controls and buttons, a disposal override, and a constructor that records how the form was
' opened. InitializeComponent builds the controls first. The constructor then copies its arguments
' into private fields, normalising the action to trimmed upper case and raising X_First_Time_Load.
' Handlers on the WithEvents fields can read that opening context later.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Customer_Master
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs even if releasing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not on
            ' the finalizer path. The Nothing check covers a form whose designer created no
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls with Handles clauses. Public fields such as
    ''' Txt_Notes can be read and set from outside the form, while Private ones are reachable only
    ''' inside the class.
    ''' </summary>
    Private WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Private WithEvents Cmd_MB_Save As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents Txt_Notes As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Txt_Country As System.Windows.Forms.TextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Txt_City As System.Windows.Forms.TextBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents Cmd_MB_Hide As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents Txt_EmailID As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Private WithEvents Grp_Call_History As System.Windows.Forms.GroupBox
    Private WithEvents Pnl_kyeboard As System.Windows.Forms.Panel
    Private WithEvents Cmd_MB_Call_Key_Board As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents Dt_Birth_Day As System.Windows.Forms.DateTimePicker
    Public WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents Cmd_MB_Birth_Day As ThinkSoftLib001.ThinkSoftLib001
    Private WithEvents Grp_Bill_History As System.Windows.Forms.GroupBox
    Private WithEvents Cmd_MB_Bill_Detail As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents Cbo_Caller_Type As System.Windows.Forms.ComboBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Private WithEvents Cmd_MB_Book_Appointment As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents Chk_Status As System.Windows.Forms.CheckBox
    Private WithEvents Cmd_Addl1 As System.Windows.Forms.Button
    Private WithEvents Cmd_Addl5 As System.Windows.Forms.Button
    Private WithEvents Cmd_Addl4 As System.Windows.Forms.Button
    Private WithEvents Cmd_Addl3 As System.Windows.Forms.Button
    Private WithEvents Cmd_Addl2 As System.Windows.Forms.Button
    Public WithEvents lbl_TRN As System.Windows.Forms.Label
    Public WithEvents TXT_TRN As System.Windows.Forms.TextBox
    Private WithEvents Cmd_Additional_Address As System.Windows.Forms.Button
    Public WithEvents Cbo_Zone_Master As System.Windows.Forms.ComboBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Cmd_MB_Link_Add_Address As ThinkSoftLib001.ThinkSoftLib001
    Private WithEvents Cmd_MB_Import_Data As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents Cmd_Picture As System.Windows.Forms.Button
    Private WithEvents Cmd_MB_Generate_Bill As ThinkSoftLib001.ThinkSoftLib001
    Public WithEvents db_Fix_Per_Discount As System.Windows.Forms.NumericUpDown
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Btn_Issue_Card As System.Windows.Forms.Button

    ''' <summary>
    ''' Stored exactly as passed, with no trimming or number parsing.
    ''' </summary>
    Private XX_CallerId As String

    Dim X_Str As String
    Dim X_Error As String
    ''' <summary>
    ''' Shared scratch fields declared at class level, so their values persist between calls instead
    ''' of being local to one method.
    ''' </summary>
    Dim X_Ds As System.Data.DataSet

    Dim X_Last_Activated_Object As Object

    Dim XX_History_Required As Boolean

    Dim XX_Called_By_Telecommunication As Boolean

    Dim XX_Action As String

    Dim X_First_Time_Load As Boolean

    Dim XX_Direct_Open_Withot_CallingMaster_Form As Boolean

    ''' <summary>
    ''' The only Public state field. As a Long it defaults to 0, and nothing shown here assigns it.
    ''' </summary>
    Public X_Created_New_x_CallerIDNumber As Long

    Dim XX_Customer_OR_Supplier As String

    Dim XX_Import_Data As Boolean

    ''' <summary>
    ''' Both names are declared As Object by this one Dim statement, so they are late-bound.
    ''' </summary>
    Dim X_Grid_Column, X_Grid_Column_Sample_Data As Object

    Dim X_Form As PrisaTro.Frm_Import_Standard_Form

    ''' <summary>
    ''' The Caller_Type name ("Local" or "Corporate", as M_Proc_FI_Caller_Master_Caller_Type lists
    ''' them) a new customer starts with; "" leaves the first one.
    ''' </summary>
    Dim XX_Mode_Type As String

    ''' <summary>
    ''' X_CallerId is the customer's caller ID (the phone number of an incoming call, or 0 for a new
    ''' customer); X_Action is ADD, MODIFY or DELETE in any letter case, kept upper case.
    ''' X_Customer_OR_Supplier is "Customer" or "Supplier".
    ''' </summary>
    Public Sub New(ByVal X_CallerId As String, ByVal X_History_Required As Boolean, ByVal X_Called_By_Telecommunication As Boolean, ByVal X_Mode_Type As String, ByVal X_Action As String, ByVal X_Direct_Open_Withot_CallingMaster_Form As Boolean, ByVal X_Customer_OR_Supplier As String)
        InitializeComponent()
        ' These assignments come after InitializeComponent. Any event raised while the controls
        ' are being built therefore sees the defaults (Nothing, False) rather than the constructor
        ' arguments.
        XX_CallerId = X_CallerId
        XX_History_Required = X_History_Required
        XX_Called_By_Telecommunication = X_Called_By_Telecommunication
        XX_Mode_Type = X_Mode_Type
        ' Trimming before upper-casing normalises the action, so " modify " becomes "MODIFY". A
        ' Nothing argument throws NullReferenceException here.
        XX_Action = X_Action.Trim.ToUpper
        XX_Direct_Open_Withot_CallingMaster_Form = X_Direct_Open_Withot_CallingMaster_Form
        XX_Customer_OR_Supplier = X_Customer_OR_Supplier
        ' Set last, so the flag starts True for each new instance and marks the form as not yet
        ' loaded.
        X_First_Time_Load = True
    End Sub

End Class
