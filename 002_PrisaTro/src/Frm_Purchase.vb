' Declares the form-level fields of Frm_Purchase, a Windows Forms form, and overrides Dispose so
' that the designer's component container is released before the base form cleans up its own
' resources.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Purchase
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Boolean fields declared here start as False and String fields start as Nothing until code
    ''' assigns them.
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
    Dim X_Default_Value_MC_PER As Double
    Dim X_Default_Value_SC_PER As Double
    Dim X_Array_MB_Button() As ThinkSoftLib001.ThinkSoftLib001
    Dim XX_Called_From As String
    Dim X_Delete_Button As Boolean
    Dim XX_Step_Next As Boolean
    Dim XX_Take_Data_From_DB As Boolean

    ''' <summary>
    ''' This array is declared without bounds, so it is Nothing until it is sized with ReDim or
    ''' assigned.
    ''' </summary>
    Dim XX_Total_TAX_Amount_PURCHASE() As Double
    Dim XX_Start_Load_Screen As Boolean
    Dim XX_Decimal_For_VAT As Integer
    Dim XX_Take_Basic_Amount_Without_Discount As Double
    Dim PP_TotalValue As Double
    Dim PP_TotalValueWithOtherExp As Double
    Dim PP_TotalOtherExp As Double
    Dim PP_TotalValueWithoutOtherExp As Double
    Dim X_User_Default_Inventory_Loc_Sname_PUR As String


    Dim P_Type As String
    Dim P_Auto_Number_Purchase As Boolean
    Dim X_IMPORT_LOCAL_PURCHASE As String
    Dim XX_Branch_Code_Purchase As String
    Dim X_Purchase_Locations_In_Refnorecord As String
    Dim XX_Cost_Code_Purchase As String
    Dim XX_Debit_to_PURCHASE As String
    Dim XX_curr_code_PURCHASE As String
    Dim XX_Help_ON As String
    Dim XX_Doc_Code_Purchase As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' AndAlso skips the call when disposing is False, as on the finalizer path, or when no
            ' components were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
