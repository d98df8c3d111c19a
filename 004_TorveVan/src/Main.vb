' Holds the program's shared state and its entry point. Sub main passes the Windows user name
' through M_Proc_Remove_Special_Character and stops at the first of four icon files missing beside
' the executable. It also ends if PrevInstance reports another copy running. Otherwise it rebuilds
' the command line and, only when that is empty, runs SystemCfg, stores screen size and scale
' ratios, hooks the Idle handler that re-enables forms, and runs the message loop on
' M_Frm_Main_Entry. The public fields and caller-list queries are module-level, so every part of
' the program reads and writes the same values.
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json

Imports gTimePickerControl.Common
Imports Microsoft.SqlServer.Server

Partial Module Main

    ''' <summary>
    ''' ShowWindow takes one of the SW_ constants below as nCmdShow, and IsIconic reports a
    ''' minimized window, so the two pair to bring a minimized window back with SW_RESTORE.
    ''' </summary>
    Public Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hwnd As Integer) As Integer

    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode form of FindWindow; per Win32, passing
    ''' Nothing for either argument matches any class or any title.
    ''' </summary>
    Public Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer

    Public Declare Function IsIconic Lib "user32.dll" (ByVal hwnd As Int32) As Boolean

    Public Declare Function ShowWindow Lib "user32.dll" (ByVal hwnd As Int32, ByVal nCmdShow As Int32) As Int32

    Public Const SW_RESTORE = 9                    ' Activate and display a window, restoring it from minimized or maximized form.
    Public Const SW_SHOW = 5                        ' Activate the window in its current size and positions.

    Public UP_APIStores_Email_Id As String = ""
    Public UP_APIStores_Ref_Id As String = ""
    Public UP_APIStores_Name As String = ""
    Public UP_APIStores_Available_Boolean As Boolean
    ''' <summary>
    ''' Starts as expired with a valid-to date of 2000-01-01 until other code sets real values.
    ''' </summary>
    Public UP_Valid_Up_to_Date As Date = "2000-01-01"
    Public UP_APIStore_Is_Expired As Boolean = True
    Public M_OUR_DNS_DBserver As String = ""
    Public MM_Last_Settled_Invoice_No As Long = 0
    Public MM_FI_RDC_CUST_LOGIN_Y_N As Boolean = False
    Public MM_FI_RDC_CUST_LOGIN_Y_N_RDC_USER_NAME As String
    Public MM_FI_RDC_CUST_LOGIN_Y_N_TABLE_NO As String
    Public MM_FI_RDC_CUST_LOGIN_Y_N_USER_Name As String
    Public M_Frm_Check_Authorize_Code_Load_Add_Caption As String = ""
    Public M_Volume_Serial_No As String = ""
    Public M_Window_User_Name As String = ""
    Public M_Window_User_IS_From_Remote_Session As Boolean = False
    Public M_Pass_Crystal_Parameter_Name() As String
    Public M_Pass_Crystal_Parameter_Value() As String
    Public M_Process_Name As String = ""
    Public M_Last_Activated_Object As Object
    ''' <summary>
    ''' Created when the module loads but not opened here; M_Pole_Display_Com_Port_Status starts
    ''' False to match.
    ''' </summary>
    Public M_Pole_Display_Com_Port As New System.IO.Ports.SerialPort
    Public M_Discounted_ItemWise_Process As Boolean = False
    Public XXX_Invoice_No As String
    Public XXX_KOT_No As String
    Public XXX_Request_From_PDT As Boolean
    Public XXX_FI_Cashier_IN_OUT_Log As Integer 'INTIAL 0and at Cashier OUT ==1
    Public XXX_Record_ID As Long
    Public XXX_Invoice_Receipt_Image_File As String
    Public XXX_Invoice_Receipt_Created_Image_File As String
    Private XXX_KOT_Printer_Name As String
    Private XXX_KOT_Printer_Name_01 As String
    Private XXX_KOT_Table_Name As String
    Private XXX_KOT_Table_Name_BOSNIA As String
    Public M_FI_MONTHLY_OFFER_TRANS_ADVANCE_DAY As Int16 = 7    ' MONTHLY PROCESS ALREADY GENERATED ITEM NOT DISPLAY
    Public M_Pole_Display_Com_Port_Status As Boolean = False
    Public M_Max_Item_Desc_Charactors_In_Line As Int16 = 20
    Public M_Max_Item_Desc_Charactors_In_Line_KOT As Int16 = 20
    Public M_Dealer_Picture As String = ""
    ''' <summary>
    ''' Created when the module initializes; main runs it as the main form and disposes it once
    ''' Application.Run returns.
    ''' </summary>
    Public M_Frm_Main_Entry As New Frm_Main_Entry
    Public MM_Registred_License_PRSR_For_This_PC As String = ""
    ''' <summary>
    ''' Local callers are Caller_Type 0 and corporate callers are Caller_Type 1; the local lists
    ''' leave out Fix_Per_Discount, which the other lists return. Each list sorts by FName, then
    ''' CallerID. For example, a row with Caller_Type 1 and Status 0 appears only in the corporate
    ''' ALL list and the all-callers ALL list.
    ''' </summary>
    Public X_Str_Caller_LOCAL_List_Active_only As String = "select FName,CallerID,MName,LName," +
                                                   "EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Notes,Type,Access_Card_No as [AccessCardNo],CallerIDNumber from FI_Caller_Master " +
                                                   "WHERE Caller_Type=0 and status=1 " +
                                                   "order by  FName,CallerID "
    Public X_Str_Caller_LOCAL_List_All As String = "select FName,CallerID,MName,LName," +
                                               "EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Notes,Type,Access_Card_No as [AccessCardNo],CallerIDNumber from FI_Caller_Master " +
                                               "WHERE Caller_Type=0  " +
                                               "order by  FName,CallerID "


    Public X_Str_Caller_Corporate_List_ALL As String = "select FName,CallerID,MName,LName," +
                                                  "EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,Access_Card_No as [AccessCardNo],CallerIDNumber from FI_Caller_Master " +
                                                  "WHERE Caller_Type=1 " +
                                                  "order by  FName,CallerID "

    Public X_Str_Caller_Corporate_List_Active_Only As String = "select FName,CallerID,MName,LName," +
                                                 "EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,Access_Card_No as [AccessCardNo],CallerIDNumber from FI_Caller_Master " +
                                                 "WHERE Caller_Type=1 and Status =1 " +
                                                 "order by  FName,CallerID "

    ''' <summary>
    ''' Has no WHERE clause, so every caller of every type and status is returned; the blank segment
    ''' only keeps the concatenation shape.
    ''' </summary>
    Public X_Str_Caller_All_List_ALL As String = "select FName,CallerID,MName,LName," +
                                                 "EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,Access_Card_No as [AccessCardNo],CallerIDNumber from FI_Caller_Master " +
                                                 " " +
                                                 "order by  FName,CallerID "

    Public X_Str_Caller_All_List_Active_Only As String = "select FName,CallerID,MName,LName," +
                                                 "EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,Access_Card_No as [AccessCardNo],CallerIDNumber from FI_Caller_Master " +
                                                 "where Status = 1  " +
                                                 "order by  FName,CallerID "

    ''' <summary>
    ''' These four hold a single space, not a query, until other code assigns one.
    ''' </summary>
    Public X_Str_Caller_LOCAL_And_Corporate_List As String = " "
    Public X_Str_Caller_LOCAL_And_Corporate_List_Active_Only As String = " "

    Public X_Str_Caller_Supplier_List As String = " "
    Public X_Str_Caller_Supplier_List_Active As String = " "

    Public M_Processing_Bill_Date_dd_MMM_yyyy As String
    Public MM_MacAddress() As String
    ''' <summary>
    ''' Language names for a selection list, written in their own scripts except the English and
    ''' Turkish entries.
    ''' </summary>
    Public M_Arabic_Text As String = "العربية"
    Public M_Chines_Simpified As String = "简体中文"
    Public M_English_Text As String = "English"
    Public M_Gujarati As String = "ગુજરાતી"
    Public M_Hindi As String = "हिंदी"
    Public M_Second_Language_ID As Integer
    Public M_Turkish As String = "Turkish"

    <STAThread()> _
    Sub main()
        ' Read once at startup, then cleaned before any other code uses it.
        M_Window_User_Name = System.Environment.UserName()
        M_Window_User_Name = M_Proc_Remove_Special_Character(M_Window_User_Name)

        '------------------Image plubic----------------------------------------
        Dim AX_FileName As String = Application.StartupPath() + "\connected.ico"
        ' Checks run in order, and End stops the process at the first missing icon, so later files
        ' are not checked.
        If System.IO.File.Exists(AX_FileName) = False Then
            MsgBox("File : " + AX_FileName + "  not found....!", MsgBoxStyle.Exclamation)
            End
        End If

        AX_FileName = Application.StartupPath() + "\disconnected.ico"
        If System.IO.File.Exists(AX_FileName) = False Then
            MsgBox("File : " + AX_FileName + "  not found....!", MsgBoxStyle.Exclamation)
            End
        End If

        AX_FileName = Application.StartupPath() + "\OFFLINE.ico"
        If System.IO.File.Exists(AX_FileName) = False Then
            MsgBox("File : " + AX_FileName + "  not found....!", MsgBoxStyle.Exclamation)
            End
        End If

        AX_FileName = Application.StartupPath() + "\ONLINE.ico"
        If System.IO.File.Exists(AX_FileName) = False Then
            MsgBox("File : " + AX_FileName + "  not found....!", MsgBoxStyle.Exclamation)
            End
        End If
        '----------------------------------------------------------------------
        If PrevInstance() Then
            ' The current process name goes into the message, and End follows once the dialog
            ' closes.
            Dim AProcessName As String = System.Diagnostics.Process.GetCurrentProcess().ProcessName
            Dim X_MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Already Process : " + AProcessName + " running.....!", "", True, 0, True)
            X_MsgBoxThinkSoft.ShowDialog()
            X_MsgBoxThinkSoft.Dispose()
            End
        Else
            Dim MK_Cmdlinestr As String = ""
            Dim MK_X_Count As Integer
            Dim MK_i As Integer
            ' Walks Command from index 0 to Count - 1 and appends each element. For example, a
            ' command line "/x" has Count 2 and rebuilds to "/x".
            MK_X_Count = Command.Count - 1
            MK_i = 0
            Do While MK_i <= MK_X_Count
                MK_Cmdlinestr = MK_Cmdlinestr + Command(MK_i)
                MK_i = MK_i + 1
            Loop

            ' Any non-empty command line skips all setup, so main returns and the process exits
            ' without showing a form.
            If MK_Cmdlinestr = "" Then
                SystemCfg()
                Dim X_Width As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
                Dim X_Height As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
                M_Screen_Height = X_Height
                M_Screen_Width = X_Width
                ' Ratios are measured against an 800x600 layout. For example, a 1920x1080 screen
                ' gives a width ratio of 2.4 and a height ratio of 1.8, before they are stored
                ' into the fields' types.
                M_Form_Ratio_Height = X_Height / 600
                M_Form_Ratio_Width = X_Width / 800

                ' The DoEvents calls before and after showing the startup form let pending
                ' messages run, so that form can paint before Application.Run takes over.
                System.Windows.Forms.Application.DoEvents()
                ' Attached before the message loop starts, so it runs every time the loop goes
                ' idle for the life of the program.
                AddHandler Application.Idle, AddressOf M_Proc_Enable_Forms_After_Dialog
                Frm_StartUp_Form.Show()
                System.Windows.Forms.Application.DoEvents()
                ' Blocks until M_Frm_Main_Entry closes.
                Application.Run(M_Frm_Main_Entry)
                M_Frm_Main_Entry.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The program's dialogs close by hiding themselves; Mono then leaves the forms below them
    ''' disabled, so the dialog now on top (the last modal form shown) is enabled again, and once
    ''' no dialog is shown every form is.
    ''' </summary>
    Public Sub M_Proc_Enable_Forms_After_Dialog(ByVal sender As Object, ByVal e As EventArgs)
        ' Keeps the last modal, visible form in OpenForms order and treats it as the dialog on
        ' top.
        Dim X_Top_Dialog As Form = Nothing
        For Each X_Form As Form In Application.OpenForms
            If X_Form.Modal AndAlso X_Form.Visible Then X_Top_Dialog = X_Form
        Next
        If X_Top_Dialog IsNot Nothing Then
            ' Only the top dialog is enabled, and the code exits, so forms beneath it stay
            ' disabled while it is open.
            If Not X_Top_Dialog.Enabled Then X_Top_Dialog.Enabled = True
            Exit Sub
        End If
        For Each X_Form As Form In Application.OpenForms
            ' This is reached only when no modal form is visible, so every disabled form is
            ' re-enabled.
            If Not X_Form.Enabled Then X_Form.Enabled = True
        Next
    End Sub

    Private XX_AutoEmailForCustomerBill As Boolean = False
    Private prn As New System.Drawing.Printing.PrintDocument
    Private prn_Image As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Declared WithEvents so handlers in this module can use Handles clauses on the preview
    ''' controllers.
    ''' </summary>
    Friend WithEvents ppc As New System.Drawing.Printing.PreviewPrintController
    Friend WithEvents ppc_Image As New System.Drawing.Printing.PreviewPrintController


    ''' <summary>
    ''' Report database connection values. The server is the POS.ini key EVVOTIA SERVER (read by
    ''' SystemCfg), this machine when the key is absent; the others are constants.
    ''' </summary>
    Public M_Evvotia_Server_Name As String = "localhost"
    Public Const M_Evvotia_Server_PWD As String = "YOUR_PASSWORD"
    ''' <summary>
    ''' Unlike M_Evvotia_Server_Name, these are Const and cannot be changed at run time.
    ''' </summary>
    Public Const M_Evvotia_Server_UserName As String = "reportuser"
    Public Const M_Evvotia_Server_DBName As String = "evvotia_Report_DB_Entry"

End Module
