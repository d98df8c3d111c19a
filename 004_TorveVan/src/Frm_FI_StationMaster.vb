' Declares the controls of a Windows Forms dialog for station settings: labels, combo boxes, text
' boxes, a rich text box, group boxes, panels, a tab page, numeric spinners, checked lists and
' ThinkSoftLib001 command controls. Every control field is Friend WithEvents, so the rest of the
' partial class can reach them and attach handlers with Handles clauses. Assigning a new instance
' to such a field moves those handlers to the new control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_FI_StationMaster
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label55 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read SelectedIndex or SelectedItem for the chosen entry. SelectedIndex is -1 and
    ''' SelectedItem is Nothing when no entry is chosen, so check before converting. The same holds
    ''' for the other ComboBox fields here.
    ''' </summary>
    Friend WithEvents Cbo_Code_Req_With_Name As System.Windows.Forms.ComboBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Grp_Weighing_Scale As System.Windows.Forms.GroupBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Cbo_WS_Auto_Com_Port As System.Windows.Forms.ComboBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Weighing_Scale_Parameters As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Txt_WS_Auto_Com_String As System.Windows.Forms.TextBox
    Friend WithEvents Txt_WS_Auto_Received_String As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Cbo_WS_Brand_Name As System.Windows.Forms.ComboBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Test As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Cmd_Std_Message_Appoint_Booking As System.Windows.Forms.Button
    ''' <summary>
    ''' Text returns the content without formatting, while Rtf carries the formatted markup, so
    ''' saving one property and loading the other changes what the box shows.
    ''' </summary>
    Friend WithEvents Txt_Std_Message_Appoint_Booking As System.Windows.Forms.RichTextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_Web_Settings As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Cbo_KOT_Monitor_Print_Req As System.Windows.Forms.ComboBox
    Friend WithEvents Cmd_Web_Stations_Settings As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label65 As System.Windows.Forms.Label
    ''' <summary>
    ''' In a CheckedListBox, checked items and selected items are separate. Read CheckedItems or
    ''' GetItemChecked for the ticked entries; CheckedItems is empty when nothing is ticked.
    ''' </summary>
    Friend WithEvents CkhList_Station_For As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Also a CheckedListBox, so the checked-versus-selected rule noted for CkhList_Station_For
    ''' holds here too.
    ''' </summary>
    Friend WithEvents CkhList_Direct_Email_Required As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    ''' <summary>
    ''' Chk_TableGroup is a CheckedListBox despite its Chk prefix, so the same
    ''' checked-versus-selected rule applies to it.
    ''' </summary>
    Friend WithEvents Chk_TableGroup As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Value is a Decimal kept between Minimum and Maximum, and assigning a value outside that
    ''' range throws ArgumentOutOfRangeException, so clamp stored values before loading them. The
    ''' same holds for Db_PLU_RATE_START, Db_PLU_WEIGHT_LENGTH and Db_PLU_WEIGHT_START.
    ''' </summary>
    Friend WithEvents DB_PLU_RATE_LENGTH As System.Windows.Forms.NumericUpDown
    Friend WithEvents Db_PLU_RATE_START As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Db_PLU_WEIGHT_LENGTH As System.Windows.Forms.NumericUpDown
    Friend WithEvents Db_PLU_WEIGHT_START As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Test As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cbo_Bill_Details_Position As System.Windows.Forms.ComboBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Cbo_KOT_Printing_Pending_Alert_Required As System.Windows.Forms.ComboBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Customer_Default_Blank_Screen As System.Windows.Forms.ComboBox
    Friend WithEvents Cmd_MB_Rongta_Settings As ThinkSoftLib001.ThinkSoftLib001

#Region "Declaration"
#End Region

End Class
