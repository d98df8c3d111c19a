' A partial Windows Forms class that releases its designer component container on disposal and
' declares private instance fields. Those fields start at their defaults until assigned: False for
' Boolean, Nothing for String and arrays, and 0 for numbers.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Purchase_Return
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' When disposing is False, the call came from finalization, so the managed container
            ' is left alone. components is Nothing when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Pointing to DLL_SQL_SERICE"

    '==========================================================
    'Variable Declaration Section for Edutor Passing Values
    '==========================================================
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
    ''' <summary>
    ''' This is declared without bounds, so it stays Nothing until it is assigned or ReDim'd.
    ''' Indexing it before then throws a NullReferenceException.
    ''' </summary>
    Dim X_Array_MB_Button() As ThinkSoftLib001.ThinkSoftLib001
    Dim XX_Called_From As String
    Dim X_Delete_Button As Boolean
    Dim XX_Step_Next As Boolean
    Dim XX_Take_Data_From_DB As Boolean
    ''' <summary>
    ''' As with the array above, this stays Nothing until sized. Any element access needs a prior
    ''' ReDim.
    ''' </summary>
    Dim XX_Total_TAX_Amount_PURCHASE() As Double
    Dim XX_Start_Load_Screen As Boolean
    ''' <summary>
    ''' An Integer field starts at 0 until it is assigned.
    ''' </summary>
    Dim XX_Decimal_For_VAT As Integer
    Dim XX_Take_Basic_Amount_Without_Discount As Double
    Dim PP_TotalValue As Double
    Dim PP_TotalValueWithOtherExp As Double
    Dim PP_TotalOtherExp As Double
    Dim PP_TotalValueWithoutOtherExp As Double

    '-----------------------------------
    Dim X_User_Default_Inventory_Loc_Sname_PUR As String

    '==============================================================================
    '  Variable Declaration Section for SYNS_ACC_TYPE_CODE_DES (Including GST/VAT)
    '==============================================================================
    Dim P_Type As String
    Dim P_Auto_Number_Purchase As Boolean
    Dim X_IMPORT_LOCAL_PURCHASE As String
    Dim XX_Branch_Code_Purchase As String
    Dim X_Purchase_Locations_In_Refnorecord As String

    Dim XX_Cost_Code_Purchase As String
    Dim XX_Credit_to_PURCHASE_RETURN As String
    Dim XX_curr_code_PURCHASE As String

    Dim XX_Help_ON As String
    Dim XX_Doc_Code As String


#End Region


End Class
