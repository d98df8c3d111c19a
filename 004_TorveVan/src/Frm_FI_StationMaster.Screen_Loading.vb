' Sets up the station settings form: the load handler fills the fixed choice lists and the
' table-group checklist, then LoadScreen fills printers and serial ports and shows the station's
' saved settings. The saved settings come from General_Variables.M_FI_StationMaster and several
' tables. Show_Value puts each saved text value into its list. The order matters: each list must
' be filled before LoadScreen runs, because LoadScreen matches saved values against list entries
' by position or text. X_Error and X_Ds are shared by every query, and each check reads the result
' of the call just before it.
Imports C1.Win.C1FlexGrid
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Threading.Thread
Partial Public Class Frm_FI_StationMaster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Working fields shared by every query on this form. Each GetDataSet call replaces X_Ds and
    ''' X_Error, so an error check is only meaningful right after the call it belongs to.
    ''' </summary>
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The defaults set here ("No", "Right", "Yes") stay in place when the saved value is blank,
    ''' because Show_Value in LoadScreen leaves a list unchanged for a blank value.
    ''' </summary>
    Private Sub Frm_FI_StationMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cbo_MESS_RPB.Items.Add("No")
        Cbo_MESS_RPB.Items.Add("Yes")
        Cbo_MESS_RPB.Text = "No"

        Cbo_Code_Req_With_Name.Items.Add("No")
        Cbo_Code_Req_With_Name.Items.Add("Yes")
        Cbo_Code_Req_With_Name.Text = "No"

        Cbo_Customer_Default_Blank_Screen.Items.Add("No")
        Cbo_Customer_Default_Blank_Screen.Items.Add("Yes")
        Cbo_Customer_Default_Blank_Screen.Text = "No"

        Cbo_KOT_Monitor_Print_Req.Items.Add("No")
        Cbo_KOT_Monitor_Print_Req.Items.Add("Yes")
        Cbo_KOT_Monitor_Print_Req.Text = "No"

        ' No default text is set here, so the scale brand shows empty unless a brand is saved.
        Cbo_WS_Brand_Name.Items.Add("ENDEL")
        Cbo_WS_Brand_Name.Items.Add("RONGTA")
        Cbo_WS_Brand_Name.Items.Add("OHAUS")
        Cbo_WS_Brand_Name.Items.Add("EAGLE")
        Cbo_WS_Brand_Name.Items.Add("RONGTA(External)")


        Cbo_Bill_Details_Position.Items.Add("Right")
        Cbo_Bill_Details_Position.Items.Add("Left")
        Cbo_Bill_Details_Position.Text = "Right"

        ' The position of each entry maps to Allow_1 to Allow_9 in LoadScreen: "Dine In" is
        ' Allow_1 and "BillPrint" is Allow_9. LoadScreen indexes a nine-element array by item
        ' position, so this list must keep exactly these nine entries in this order.
        CkhList_Station_For.Items.Add("Dine In")
        CkhList_Station_For.Items.Add("Take away")
        CkhList_Station_For.Items.Add("Delivery")
        CkhList_Station_For.Items.Add("Corporate")
        CkhList_Station_For.Items.Add("Drive Through")
        CkhList_Station_For.Items.Add("Staff")
        CkhList_Station_For.Items.Add("CashierInOut")
        CkhList_Station_For.Items.Add("Open Item Rate/Name allow to chage after Save")
        CkhList_Station_For.Items.Add("BillPrint")


        ' These six entries map by position to Image_Email_1 to Image_Email_6 in LoadScreen, so
        ' the order and count must stay fixed.
        CkhList_Direct_Email_Required.Items.Add("Dine In")
        CkhList_Direct_Email_Required.Items.Add("Take away")
        CkhList_Direct_Email_Required.Items.Add("Delivery")
        CkhList_Direct_Email_Required.Items.Add("Corporate")
        CkhList_Direct_Email_Required.Items.Add("Drive Through")
        CkhList_Direct_Email_Required.Items.Add("Staff")


        ' The checklist shows names only. LoadScreen later finds each group's code by matching
        ' these trimmed names, so this list must be filled before LoadScreen is called.
        X_Str = "select table_grp_cd"
        X_Str = X_Str + ",table_grp_name "
        X_Str = X_Str + " from FI_TABLE_GROUP_MASTER "
        X_Str = X_Str + " order by table_grp_name "
        X_Ds = Main.GetDataSet(X_Str, X_Error, "", True)

        ' If the query fails or returns no rows, the checklist stays empty and LoadScreen can
        ' check no group.
        If X_Error.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                ' The counter is Int16, so this loop can only count up to 32,767 rows.
                For X_RowCount As Int16 = 0 To X_Ds.Tables(0).Rows.Count - 1
                    Chk_TableGroup.Items.Add(X_Ds.Tables(0).Rows(X_RowCount).Item("table_grp_name").ToString.Trim)
                Next
            End If
        End If

        Cbo_KOT_Printing_Pending_Alert_Required.Items.Add("Yes")
        Cbo_KOT_Printing_Pending_Alert_Required.Items.Add("No")
        Cbo_KOT_Printing_Pending_Alert_Required.Text = "Yes"

        ' LoadScreen runs after every list above is filled, so Show_Value and SetItemChecked find
        ' the entries they expect.
        LoadScreen()
        Main.Resize_Form(Me)

        ' These fonts are assigned after Main.Resize_Form, so they are the last fonts set on these
        ' seven combos.
        Cbo_Send_Cashier_Closing.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_Send_Item_Summary.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_Send_Deleted_Items.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_Send_Service_Summary.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_Send_Consolidated_Sale_Summary.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_StockDisplay_BO.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_WS_Auto_Com_Port.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        ' Only the two tab pages are removed. LoadScreen has already filled the SMS and email
        ' controls on them.
        If General_Variables.XXX_Is_Cloud_Restaurant_Sofware = True Then
            Tab_Main.TabPages.Remove(Tab_Main.TabPages.Item("Tab_SMS"))
            Tab_Main.TabPages.Remove(Tab_Main.TabPages.Item("Tab02_EmailSettings"))
        End If
    End Sub

    ''' <summary>
    ''' Fills the remaining lists (printers, serial ports, the fixed choices) and shows what is saved
    ''' for this station: its FI_StationMaster row as M_FI_StationMaster holds it (every save reads
    ''' it back there), the TAB-station ports from POS.ini, the caller-ID lines, the outgoing mail
    ''' settings, and the SMS command and standard messages. A saved value missing from its list is
    ''' added to it, so that saving again keeps it.
    ''' </summary>
    Private Sub LoadScreen()
        ' Several of these combos are not filled in the load handler, so this loop is their only
        ' source of the No/Yes choices.
        For Each X_Cbo As ComboBox In New ComboBox() {Cbo_KOT_DISPLAY_REQUIRED, Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED, Cbo_StockDisplay_BO, Cbo_Send_Closing_Report,
                                                      Cbo_Send_Cashier_Closing, Cbo_Send_Item_Summary, Cbo_Send_Deleted_Items, Cbo_Send_Service_Summary, Cbo_Send_Consolidated_Sale_Summary}
            X_Cbo.Items.AddRange(New String() {"No", "Yes"})
        Next
        Cbo_Bill_Print_Format.Items.AddRange(New String() {"Design", "Crystal", "ClubLine"})
        Cbo_Receipt_Print_Format.Items.AddRange(New String() {"Design", "Crystal", "ClubLine"})
        Cbo_Station_Type.Items.AddRange(New String() {"PC", "TAB"})
        Cbo_Default_PassWord_Screen.Items.AddRange(New String() {"Key Pad", "Finger Print", "Not Required"})
        Cbo_DineIN_LogOff.Items.AddRange(New String() {"Auto", "Manual"})
        Cbo_KOT_DISPLAY_REQUIRED_AT.Items.AddRange(New String() {"Primary", "Secondary"})
        Cbo_SSL.Items.AddRange(New String() {"False", "True"})
        ' "NA" is added first to the two additional-printer lists, so a station can have no extra
        ' printer. Installed printers are then appended to all four printer lists.
        Cbo_Additional_Billing_Printer_COUNTER.Items.Add("NA")
        Cbo_Additional_Billing_Printer_DELIVERY.Items.Add("NA")
        For Each X_Printer As String In PrinterSettings.InstalledPrinters
            For Each X_Cbo As ComboBox In New ComboBox() {Cbo_Bill_Printer, Cbo_Receipt_Printer, Cbo_Additional_Billing_Printer_COUNTER, Cbo_Additional_Billing_Printer_DELIVERY}
                X_Cbo.Items.Add(X_Printer)
            Next
        Next
        Dim X_Line_Port() As ComboBox = {Com_Port_No_LINE1, Com_Port_No_LINE2, Com_Port_No_LINE3, Com_Port_No_LINE4, Com_Port_No_LINE5}
        Dim X_Line_Setting() As TextBox = {Com_Port_Setting_LINE1, Com_Port_Setting_LINE2, Com_Port_Setting_LINE3, Com_Port_Setting_LINE4, Com_Port_Setting_LINE5}
        Dim X_Line_Command() As ComboBox = {CallerID_Command_LINE1, CallerID_Command_LINE2, CallerID_Command_LINE3, CallerID_Command_LINE4, CallerID_Command_LINE5}
        ' The pole display and scale ports get the same choices as the five line ports: "NA", then
        ' the serial ports present on this machine. "NA" is shown unless a saved port replaces it.
        For Each X_Cbo As ComboBox In X_Line_Port.Concat({Cbo_PoleDisplayCommPort, Cbo_WS_Auto_Com_Port})
            X_Cbo.Items.Add("NA")
            X_Cbo.Items.AddRange(SerialPort.GetPortNames())
            X_Cbo.Text = "NA"
        Next
        ' The command lists are filled before the saved caller-ID commands are written into their
        ' text further down.
        For Each X_Cbo As ComboBox In X_Line_Command
            Add_Combo_Items(X_Cbo)
        Next

        With General_Variables.M_FI_StationMaster
            Txt_Station_ID.Text = .StationID
            Txt_Station_Name.Text = .StationName
            Show_Value(Cbo_Bill_Printer, .BillPrinterName)
            Show_Value(Cbo_Receipt_Printer, .ReceiptPrinterName)
            Show_Value(Cbo_Bill_Print_Format, .BillPrintFormat)
            Show_Value(Cbo_Receipt_Print_Format, .ReceiptPrintFormat)
            db_Counter_PrintCopy.Value = .Counter_PrintCopy
            db_Delivery_PrintCopy.Value = .Delivery_PrintCopy
            db_Counter_PrintCopy_RECEIPT.Value = .Counter_PrintCopy_RECEIPT
            db_Delivery_PrintCopy_RECEIPT.Value = .Delivery_PrintCopy_RECEIPT
            db_DineIN_PrintCopy_RECEIPT.Value = .Dine_IN_PrintCopy_RECEIPT
            Db_Numbers_OF_Counter.Value = .Numbers_Of_Counter
            Show_Value(Cbo_Station_Type, .StationType)
            Db_Port_No.Value = .Port_No
            Txt_SERVER_IP.Text = .SERVER_IP
            DB_SERVER_PORT.Value = .SERVER_PORT
            Show_Value(Cbo_Default_PassWord_Screen, .Default_PassWord_Screen)
            Show_Value(Cbo_DineIN_LogOff, .DineIN_LogOff)
            Show_Value(Cbo_KOT_DISPLAY_REQUIRED, .KOT_DISPLAY_REQUIRED)
            Show_Value(Cbo_KOT_DISPLAY_REQUIRED_AT, .KOT_DISPLAY_REQUIRED_AT)
            Show_Value(Cbo_KOT_FOOD_ACCEPTANCE_REQUIRED, .KOT_FOOD_ACCEPTANCE_REQUIRED)
            Show_Value(Cbo_Code_Req_With_Name, .Code_Req_With_Name)
            Show_Value(Cbo_KOT_Monitor_Print_Req, .KOT_Monitor_Print_Req)
            Show_Value(Cbo_KOT_Printing_Pending_Alert_Required, .KOT_Printing_Pending_Alert_Required)
            Show_Value(Cbo_Customer_Default_Blank_Screen, .Customer_Default_Blank_Screen)
            Show_Value(Cbo_Bill_Details_Position, .Bill_Details_Position)

            Show_Value(Cbo_PoleDisplayCommPort, .PoleDisplayCommPort)
            Txt_PoleDisplayCommPort_Setting.Text = .PoleDisplayCommPort_Setting
            Txt_PoleDisplayWelcomeMessage1.Text = .PoleDisplayWelcomeMessage1
            Txt_PoleDisplayWelcomeMessage2.Text = .PoleDisplayWelcomeMessage2

            db_PLU_ITEM_CD_START.Value = .PLU_ITEM_CD_START
            Db_PLU_ITEM_CD_LENGTH.Value = .PLU_ITEM_CD_LENGTH
            Db_PLU_AMOUNT_START.Value = .PLU_AMOUNT_START
            Db_PLU_AMOUNT_LENGTH.Value = .PLU_AMOUNT_LENGTH
            Db_PLU_WEIGHT_START.Value = .PLU_WEIGHT_START
            Db_PLU_WEIGHT_LENGTH.Value = .PLU_WEIGHT_LENGTH
            Db_PLU_RATE_START.Value = .PLU_RATE_START
            DB_PLU_RATE_LENGTH.Value = .PLU_RATE_LENGTH
            Show_Value(Cbo_WS_Brand_Name, .WS_Brand_Name)
            Show_Value(Cbo_WS_Auto_Com_Port, .WS_Auto_Com_Port)
            Txt_WS_Auto_Com_String.Text = .WS_Auto_Com_String
            Txt_WS_Auto_Received_String.Text = .WS_Auto_Received_String

            DB_MESS_MBR.Value = .MESS_MBR
            db_MESS_RPB.Value = .MESS_RPB
            ' The number goes to the numeric box, while the combo shows "Yes" only for 1. For
            ' example, MESS_RPB = 0 or 2 both show "No".
            Cbo_MESS_RPB.Text = IIf(.MESS_RPB = 1, "Yes", "No")
            Show_Value(Cbo_StockDisplay_BO, .StockDisplay_BO)
            Show_Value(Cbo_Additional_Billing_Printer_COUNTER, .Additional_Billing_Printer_COUNTER)
            Show_Value(Cbo_Additional_Billing_Printer_DELIVERY, .Additional_Billing_Printer_DELIVERY)
            ' Only the text "1" checks an entry; blank or any other value leaves it unchecked. For
            ' example, Allow_3 = "1" checks "Delivery".
            Dim X_Allow() As String = {.Allow_1, .Allow_2, .Allow_3, .Allow_4, .Allow_5, .Allow_6, .Allow_7, .Allow_8, .Allow_9}
            For I As Integer = 0 To CkhList_Station_For.Items.Count - 1
                CkhList_Station_For.SetItemChecked(I, X_Allow(I) = "1")
            Next
            ' Same rule as above: Image_Email_6 = "1" checks "Staff".
            Dim X_Image_Email() As String = {.Image_Email_1, .Image_Email_2, .Image_Email_3, .Image_Email_4, .Image_Email_5, .Image_Email_6}
            For I As Integer = 0 To CkhList_Direct_Email_Required.Items.Count - 1
                CkhList_Direct_Email_Required.SetItemChecked(I, X_Image_Email(I) = "1")
            Next
            Show_Value(Cbo_Send_Cashier_Closing, .Send_Cashier_Closing)
            Show_Value(Cbo_Send_Item_Summary, .Send_Item_Summary)
            Show_Value(Cbo_Send_Deleted_Items, .Send_Deleted_Items)
            Show_Value(Cbo_Send_Service_Summary, .Send_Service_Summary)
            Show_Value(Cbo_Send_Consolidated_Sale_Summary, .Send_Consolidated_Summary)

            ' Table_Group_Selection holds the chosen group codes, comma separated; the list shows names.
            Dim X_Group_Codes As New List(Of String)((.Table_Group_Selection & "").Split(","c))
            ' Each group is checked only when its trimmed name is in the list and its trimmed code
            ' is in the saved selection. For example, "2,5" checks groups 2 and 5. The split parts
            ' are not trimmed, so "2, 5" would not match group 5.
            X_Ds = GetDataSet("select table_grp_cd,table_grp_name from FI_TABLE_GROUP_MASTER", X_Error, "", True)
            If X_Error.Trim = "" Then
                For Each X_Row As DataRow In X_Ds.Tables(0).Rows
                    Dim X_Index As Integer = Chk_TableGroup.Items.IndexOf(X_Row("table_grp_name").ToString.Trim)
                    If X_Index >= 0 And X_Group_Codes.Contains(X_Row("table_grp_cd").ToString.Trim) Then Chk_TableGroup.SetItemChecked(X_Index, True)
                Next
            End If

            ' This query result and its X_Error are what the check after End With reads.
            X_Ds = GetDataSet_With_Parameters("select LineID,Com_Port_No,Com_Port_Setting,CallerID_Command from FI_CallerID_Settings where StationID=?", X_Error, .StationID)
        End With
        If X_Error.Trim = "" Then
            For Each X_Row As DataRow In X_Ds.Tables(0).Rows
                ' Val of a null or blank LineID gives 0, so the row is skipped. For example,
                ' LineID 3 gives index 2, which fills the LINE3 controls. Lines above 5 are
                ' ignored.
                Dim X_Line As Integer = Val(X_Row("LineID") & "") - 1
                If X_Line < 0 Or X_Line > 4 Then Continue For
                ' The port goes through Show_Value, so a saved port that is not attached now is
                ' still added and shown. The setting and command are written even when blank.
                Show_Value(X_Line_Port(X_Line), X_Row("Com_Port_No").ToString.Trim)
                X_Line_Setting(X_Line).Text = X_Row("Com_Port_Setting").ToString.Trim
                X_Line_Command(X_Line).Text = X_Row("CallerID_Command").ToString.Trim
            Next
        End If

        ' Only the first row is used; any other rows are ignored.
        X_Ds = GetDataSet("select * from FI_SmartReports_Email_Detail", X_Error, "", True)
        If X_Error.Trim = "" AndAlso X_Ds.Tables(0).Rows.Count > 0 Then
            Dim X_Row As DataRow = X_Ds.Tables(0).Rows(0)
            Txt_Email_ID.Text = X_Row("Email_ID").ToString.Trim
            ' Of all the fields shown here, only the password is passed through Decryption_Xml
            ' before display.
            Txt_PassWord.Text = Decryption_Xml(X_Row("Email_ID_Ref").ToString.Trim)
            txt_SMPT_Address.Text = X_Row("SMPT_Address").ToString.Trim
            Txt_To_Email_ID.Text = X_Row("To_Email_ID").ToString.Trim
            Txt_CC_Email_ID.Text = X_Row("CC_Email_ID").ToString.Trim
            Txt_BCC_Email_ID.Text = X_Row("BCC_Email_ID").ToString.Trim
            Txt_Port_No.Text = X_Row("PORT_NO").ToString.Trim
            ' SSL is stored as text and shown in the False/True list; any other saved text is
            ' added to the list.
            Show_Value(Cbo_SSL, X_Row("SSL").ToString.Trim)
            Show_Value(Cbo_Send_Closing_Report, X_Row("Send_Closing_Report").ToString.Trim)
        End If

        ' Only the first row's command, recipient and message are shown.
        X_Ds = GetDataSet("select SMS_COMMAND,SMS_TO,SMS_MESSAGE from FI_SMS_COMMAND", X_Error, "", True)
        If X_Error.Trim = "" AndAlso X_Ds.Tables(0).Rows.Count > 0 Then
            Txt_SMS_COMMAND.Text = X_Ds.Tables(0).Rows(0)("SMS_COMMAND").ToString.Trim
            Txt_SMS_TO.Text = X_Ds.Tables(0).Rows(0)("SMS_TO").ToString.Trim
            Txt_SMS_MESSAGE.Text = X_Ds.Tables(0).Rows(0)("SMS_MESSAGE").ToString.Trim
        End If
        ' FI_SMS_PARAMETER codes 1 to 5 are the standard messages the Save buttons write.
        Dim X_Messages() As RichTextBox = {Txt_Std_Message_Invoice_Start, Txt_Std_Message_Invoice_End, Txt_Std_Message_Delilvery_Invoice_Start, Txt_Std_Message_DriverAllocation, Txt_Std_Message_Appoint_Booking}
        ' Codes outside 1 to 5, including blank codes read as 0, are skipped. For example, Code 3
        ' fills the delivery invoice start box.
        X_Ds = GetDataSet("select Code,Std_Message from FI_SMS_PARAMETER", X_Error, "", True)
        If X_Error.Trim = "" Then
            For Each X_Row As DataRow In X_Ds.Tables(0).Rows
                Dim X_Code As Integer = Val(X_Row("Code") & "")
                If X_Code >= 1 And X_Code <= 5 Then X_Messages(X_Code - 1).Text = X_Row("Std_Message").ToString.Trim
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows X_Value in a list, adding it when the list lacks it; a blank value leaves the list as
    ''' it is.
    ''' </summary>
    Private Sub Show_Value(ByVal X_Cbo As ComboBox, ByVal X_Value As String)
        ' Concatenating with "" turns Nothing into an empty string before Trim, so a null value
        ' exits here like a blank one.
        If (X_Value & "").Trim = "" Then Exit Sub
        ' Items.Contains uses ordinary string equality, so matching is case-sensitive. A saved
        ' "yes" is added as a new entry next to "Yes" rather than selecting it.
        If Not X_Cbo.Items.Contains(X_Value.Trim) Then X_Cbo.Items.Add(X_Value.Trim)
        X_Cbo.Text = X_Value.Trim
    End Sub

End Class
