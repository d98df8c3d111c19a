' Partial form declaring two DateTimePicker controls, a ComboBox, labels and a set of
' ThinkSoftLib001 controls, along with private string, boolean and integer fields for the form's
' own code. Every control field is declared WithEvents, so event handlers can bind to it through
' Handles clauses. No field is assigned in these declarations, so each starts as Nothing, False or
' 0.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_Sale_Summary
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form still releases its own resources even if
        ' disposing the component container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left untouched; components stays Nothing when the form owns no container-tracked
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As Label
    ''' <summary>
    ''' Dt_From and Dt_To are independent pickers, and nothing in these declarations requires the
    ''' From value to fall on or before the To value.
    ''' </summary>
    Friend WithEvents Dt_From As DateTimePicker
    Friend WithEvents Dt_To As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Sale_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Bill_Statement As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Bill_Statement_with_item As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Hour_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MN_Item_Payment_Report As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MDiscounted_Bill As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_KOT_Printing_Records As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cbo_By_Cashier_Date_OR_Settled_Date As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Cmd_Cashier_Date_And_Settled_date_Diff As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Consolidated_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Item_Group_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Date_Detail As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Item_Value_Summary As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_MB_Bill_Statement_Compare_BackOffice As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_MB_Bill_Statement_Compare_BackOffice_TOPOS As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_MB_Corporate_Delivery_Customer As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_MD_Cash_Summary As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_MB_Combo_Item_Sale_Detail As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_Delivery_Bill_Statement As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_Payment_Mode_Summary As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_MB_Location_Summary As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_MD_Card_Discount_Report As ThinkSoftLib001.ThinkSoftLib001

    Friend WithEvents Cmd_Payment_Mode_Details As ThinkSoftLib001.ThinkSoftLib001

    ''' <summary>
    ''' Declaring these with Dim at class level makes them Private, so only this form's own code can
    ''' read or change them.
    ''' </summary>
    Dim XX_DateFormat As String
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    ''' <summary>
    ''' Like the other integer field below, this defaults to 0 until the form's code assigns it.
    ''' </summary>
    Dim XX_StationID As Integer
    Dim XX_LanguageID As Integer


    ''' <summary>
    ''' String fields such as this one stay Nothing until assigned, so code reading them must allow
    ''' for that.
    ''' </summary>
    Dim XX_Selected_Locations As String
    Dim XX_TAX_Country As String
End Class
