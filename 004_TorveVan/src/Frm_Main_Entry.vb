' Partial form class that declares the main window's controls and handles its lifecycle and
' keyboard events. On activation it brings forward one other open form, so returning to the
' application does not leave the main entry screen on top. Closing runs in order: FormClosing logs
' the logout, FormClosed releases the pole display port, and Disposed saves the station's language
' and shuts down listeners, connections and the KOT display process. Key presses are gathered in
' the shared XX_Form_Key_Press_KeyChar buffer, and Enter passes it to Proc_for_StartUp_Login.
Imports System.Printing
Imports gTimePickerControl
Imports System.Web.UI.WebControls.WebControl
Imports System.Threading
Imports System.Management


Imports TorveVan.Utility
Imports System.Data.SqlClient




Partial Public Class Frm_Main_Entry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are declared WithEvents so that methods here can attach to their events through
    ''' Handles clauses, as Main_Pnl_Paint does for Pnl_Main.
    ''' </summary>
    Friend WithEvents Pnl_Main As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Mb_Button As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Pnl_Image As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Cmd_MB_Register_License As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Lbl_Day_Detail As System.Windows.Forms.Label
    Friend WithEvents Txt_Station_Details As System.Windows.Forms.RichTextBox
    Friend WithEvents Cmd_Change_Laungage As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Feedback_Complaints As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_inventory As System.Windows.Forms.Label
    Friend WithEvents lbl_invoice As System.Windows.Forms.Label
    Friend WithEvents Pnl_Special_Report As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Sale_Report As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Station_Detail As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Check_IN As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Check_OUT As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents TenMinuteTimer As System.Windows.Forms.Timer
    Friend WithEvents Timer_For_Print_Que_Checking As System.Windows.Forms.Timer
    Friend WithEvents Pnl_Pending_KOT_Print As System.Windows.Forms.Panel
    Friend WithEvents lbl_Pending_KOT_Print As System.Windows.Forms.Label
    Friend WithEvents Pic_Pelnotix_Images As System.Windows.Forms.PictureBox
    Friend WithEvents Cmd_CDSR As System.Windows.Forms.Button
    Friend WithEvents Cmd_Pending_Spa_Service_List As System.Windows.Forms.Button
    Friend WithEvents Cmd_Over_Spa_Service_List As System.Windows.Forms.Button
    Friend WithEvents PictureBox2_DECON As System.Windows.Forms.PictureBox
    Friend WithEvents Cmd_MB_Package_Details As System.Windows.Forms.Button
    Friend WithEvents Cmd_FI_KOT_AND_Delivery_Management As System.Windows.Forms.Button
    Friend WithEvents lbl_Company_Name As System.Windows.Forms.Label
    Friend WithEvents Cmd_EmaarUpload As System.Windows.Forms.Button
    Friend WithEvents Cmd_BrimerixUpload As System.Windows.Forms.Button
    Friend WithEvents Timer_For_DNS_Update As System.Windows.Forms.Timer
    Friend WithEvents Cmd_VOX_Report As System.Windows.Forms.Button
    Friend WithEvents Pnl_Rest_Cloud_Details As System.Windows.Forms.Panel
    Friend WithEvents lbl_Cloud_Exp_Date As System.Windows.Forms.Label
    Friend WithEvents lbl_Cloud_Email_ID As System.Windows.Forms.Label
    Friend WithEvents Cmd_Cloud_Details As System.Windows.Forms.Button

    Private Sub Main_Pnl_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Pnl_Main.Paint

    End Sub

    Private Sub Frm_Main_Entry_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim X_Loop As Int16 = 0

        If X_Load_Screen = True Then ''This Flage statement is use to below code of this Event is not executed...whenever LoadingFrom is Displayed.
            ''The below code will executed if XStartup_LoadingScreen is closed....
        End If

        ''Dont Bring Login Screen in front when it is a already opnd form like Reports,Menu Item,F&B Shortcut
        ''When ThinkPos2 is Locked and we come back from other applicatoin( Like Sales Force,Ebay etc) it was bringing login Screen infront.
        Try
            Dim MyForms As New FormCollection
            MyForms = Application.OpenForms
            ' With only one open form there is nothing else to bring forward, so the loop is
            ' skipped.
            If MyForms.Count > 1 Then
                For X_Loop = 0 To MyForms.Count - 1
                    ' These names belong to windows that stay open alongside the main screen, so
                    ' they are never the form brought forward; Frm_Second_Screen is compared after
                    ' trimming its name.
                    If MyForms.Item(X_Loop).Name = "Frm_Main_Entry" Or _
                        MyForms.Item(X_Loop).Name = "FrmServer" Or _
                        MyForms.Item(X_Loop).Name = "Frm_CallerID_Communication" Or _
                        MyForms.Item(X_Loop).Name = "FRM_FI_KOT_MONITOR_LOG_ACKW" Or _
                        MyForms.Item(X_Loop).Name.Trim = "Frm_Second_Screen" Then
                        Continue For
                    Else
                        ' Only the first form not on the list, in OpenForms order, is activated
                        ' and focused. For example, if OpenForms holds Frm_Main_Entry, FrmServer
                        ' and a report form, the first two are skipped and the report form comes
                        ' to the front. Any exception is ignored.
                        MyForms.Item(X_Loop).Activate()
                        MyForms.Item(X_Loop).Focus()
                        Exit For
                    End If
                Next
            End If
            MyForms = Nothing
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Frm_Main_Entry_Disposed(ByVal sender As Object, ByVal e1 As System.EventArgs) Handles Me.Disposed
        Dim strSqlQuery As String = ""
        Dim strSqlErrorMsg As String = ""

        'Maintain Last Language Selected in the Station Master table
        'Customer was complaining that whenever we log in to the POS actualy system sets to the USA but it should put the last language used
        Try
            ' The language value is the Tag of the language button, and the row is picked by
            ' M_FI_StationMaster.StationID. A failed update is swallowed so the rest of the
            ' shutdown still runs.
            strSqlQuery = "update FI_StationMaster set Last_Selected_Language=" & Cmd_Change_Laungage.Tag & " where StationID=" & M_FI_StationMaster.StationID
            ExecuteSQL(strSqlQuery, strSqlErrorMsg)
        Catch exp As Exception

        End Try

        ' Stopping the listener and closing the connections happens after the language save, which
        ' needs the database.
        M_Proc_Stop_Listening()
        M_Proc_Close_Connection_Gloablly()

        M_Proc_Kot_Close_Connection_Gloablly()
        Try
            ' Looks up the KOT display process by its stored ID and ends it. If no process has
            ' that ID, GetProcessById throws and the Catch ignores it.
            Dim proc As Diagnostics.Process = Diagnostics.Process.GetProcessById(X_ProcessID_KOT_Display)
            proc.Kill()
        Catch exp2 As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs after FormClosing, so the logout is recorded before the pole display port is released.
    ''' </summary>
    Private Sub Frm_Main_Entry_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        M_Pole_Display_Com_Port_Close(M_Pole_Display_Com_Port)
    End Sub

    Private Sub Frm_Main_Entry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Logs the logout on every close attempt. The close is never cancelled here.
        M_Proc_Log_IN_OUT_Record("LogOUT")
    End Sub
    ''' <summary>
    ''' Collects card scan input one key at a time until Enter. For example, keys 1, 2, 3 then Enter
    ''' leave "123" in the buffer, which is stripped of non-numeric characters before the login
    ''' routine reads it.
    ''' </summary>
    Private Sub Frm_Main_Entry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ''Scan Card
        If e.KeyValue = Keys.Enter Then
            XX_Form_Key_Press_KeyChar = M_Proc_Remove_Non_Numeric_Charactor(XX_Form_Key_Press_KeyChar)
            Proc_for_StartUp_Login()
            ' The buffer is emptied after each login attempt so the next scan starts fresh.
            XX_Form_Key_Press_KeyChar = ""
        Else
            ' Chr of the key code is trimmed, so keys that map to whitespace add nothing to the
            ' buffer.
            XX_Form_Key_Press_KeyChar = XX_Form_Key_Press_KeyChar + Chr(e.KeyValue).ToString.Trim
        End If
    End Sub
    ''' <summary>
    ''' Each character key press sets XXCtn back to zero.
    ''' </summary>
    Private Sub Frm_Main_Entry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ''Scan Card
        XXCtn = 0
    End Sub
End Class
