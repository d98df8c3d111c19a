' Handles the main entry form's startup work and its language toggle. Check_Record_IN_Station_ID
' makes sure FI_StationMaster has a row for the configured station name and stores that row's
' StationID in M_FI_StationMaster. Process_Date_Caption then shows the station ID with the date,
' cashier, inventory and invoice flags and database details. Change_Language relabels the mode
' buttons in Cmd_MB_Button_Array by matching each button's Tag to a mode code, and the language
' button's click handler steps through XX_Language_Array, keeping the current language ID in its
' own Tag. Proc_for_StartUp_Login turns a typed authorization code into an invoice session, and
' Create_File_For_Email queues the day's sale summary as HTML in FI_Pend_Events.
Imports ThinkSoftLib001
Imports VelriTia
Imports System.Data.SqlClient
Imports System.Drawing
Imports PrisaTro
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports System.Data.OleDb
Imports System.IO
Imports System.Net.Mail
Imports C1.Win.C1FlexGrid
Imports System.Web
Imports Newtonsoft.Json.Linq

Partial Public Class Frm_Main_Entry
    Inherits Form

    ''' <summary>
    ''' Process_Date_Caption fills Txt_Station_Details only while this is False, because that text
    ''' is appended to rather than replaced.
    ''' </summary>
    Dim X_Load_Screen As Boolean
    ''' <summary>
    ''' Change_Language walks indexes 1 to the upper bound, so element 0 is never relabelled, and
    ''' the language handler returns focus to element 1.
    ''' </summary>
    Dim Cmd_MB_Button_Array() As ThinkSoftLib001.ThinkSoftLib001
    ''' <summary>
    ''' Holds the authorization code gathered from key presses; Proc_for_StartUp_Login finds the
    ''' user by matching it against FI_USERMAST.Authorize_Code.
    ''' </summary>
    Dim XX_Form_Key_Press_KeyChar As String

    ''' <summary>
    ''' Last ID passed to Change_Language; ID 1 uses MODE_MASTER and every other ID uses
    ''' MODE_MASTER_Oth_lan.
    ''' </summary>
    Public X_Language_ID_Selected As Integer

    ''' <summary>
    ''' Language IDs kept as strings in the order the toggle steps through them; they are compared
    ''' numerically with the button Tag.
    ''' </summary>
    Private XX_Language_Array() As String
    ''' <summary>
    ''' Runs parallel to XX_Language_Array; the button shows the name at index i+1 for the current
    ''' index i, wrapping to index 0 after the last entry.
    ''' </summary>
    Private XX_Language_Name_Array() As String

    ''' <summary>
    ''' When True, the next click applies the ID already in the button Tag instead of moving on, and
    ''' that click clears the flag.
    ''' </summary>
    Dim XX_StartForLanguage As Boolean

    Private Sub Cmd_MB_Register_License_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Register_License.Click
        ' Only a local session opens the registration dialog and remote users get a message
        ' instead, but both paths check the licence again and hide the button once the copy is no
        ' longer a demo.
        If M_Window_User_IS_From_Remote_Session = False Then

            ' TopMost is cleared so the modal registration dialog is not covered by this form.
            TopMost = False

            Dim FRM_Register_License As New Frm_Register_License
            FRM_Register_License.ShowDialog()
            ' The check runs after the dialog closes, so a successful registration hides the
            ' button without a restart.
            If License_Module.IsDemoVersion_VOLSR() = False Then
                Cmd_MB_Register_License.Visible = False
            End If
        Else
            Dim FRM_Message_Box As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Use Screen from Master for Remote User......!", "", True, 0, True)
            FRM_Message_Box.ShowDialog()
            FRM_Message_Box.Dispose()

            If License_Module.IsDemoVersion_VOLSR() = False Then
                Cmd_MB_Register_License.Visible = False
            End If

            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Each query goes through GetDataSet_FROM_TCPSERVER for a "TAB" station, with
    ''' M_TCP_IP_PASS_QUERY set to the same SQL first, and through GetDataSet for any other station
    ''' type.
    ''' </summary>
    Private Sub Check_Record_IN_Station_ID()
        Dim XSQL_Statement As String = ""
        Dim SQLSTR As String = ""
        Dim M_Err_String As String = ""
        Dim MyDataSet As New DataSet

        Dim My_StationID As Int16 = 0
        ' Single quotes are doubled so a name that contains an apostrophe stays inside the SQL
        ' string literal.
        SQLSTR = "SELECT StationName FROM FI_StationMaster WHERE StationName='" & Replace(M_FI_StationMaster.StationName.Trim, "'", "''") & "'"
        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = SQLSTR
            ' If this first query through the TCP server fails, End stops the whole application,
            ' because the station cannot be identified without the server.
            If GetDataSet_FROM_TCPSERVER(SQLSTR, MyDataSet, True, Nothing) = False Then
                End
            End If
        Else
            MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
        End If

        ' When more than one row has this name, the user may delete them all, and the process ends
        ' whichever answer is given; on the next start the name is missing, so the insert path
        ' below creates a single fresh row.
        If MyDataSet.Tables(0).Rows.Count > 1 Then
            M_Err_String = "StationName : " & M_FI_StationMaster.StationName.Trim & " already define at Computer : " & M_ComputerName.Trim & vbCrLf &
                "Please Configure file POS.INI at Application Folder and give new Station Name"
            Dim FRM_Message_Box As New MsgBoxThinkSoft(M_MsgBox_Title, "Duplicate Station Name found., Do you want to remove all for refresh DB....?", "YesNo", True, 0, True)
            FRM_Message_Box.ShowDialog()
            If FRM_Message_Box.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                SQLSTR = "delete from FI_StationMaster WHERE StationName='" & Replace(M_FI_StationMaster.StationName.Trim, "'", "''") & "' "
                ExecuteSQL(SQLSTR, M_Err_String)
            End If
            FRM_Message_Box.Dispose()
            End
        End If


        ' This second lookup returns the existing StationID; zero rows means the station is new
        ' and needs an insert.
        SQLSTR = "SELECT ComputerName,StationID FROM FI_StationMaster WHERE StationName ='" & Replace(M_FI_StationMaster.StationName, "'", "''") & "'"
        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = SQLSTR
            If GetDataSet_FROM_TCPSERVER(SQLSTR, MyDataSet, True, Nothing) = False Then
            End If
        Else
            MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
        End If


        If MyDataSet.Tables(0).Rows.Count = 0 Then

            ' A new ID is the current maximum plus one, for example 1, 2, 5 gives 6; an empty
            ' table returns NULL, which Val reads as 0, so the ID becomes 1.
            SQLSTR = "select max(StationID) from FI_StationMaster"
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = SQLSTR
                If GetDataSet_FROM_TCPSERVER(SQLSTR, MyDataSet, True, Nothing) = False Then
                End If
            Else
                MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
            End If
            If MyDataSet.Tables(0).Rows.Count > 0 Then
                If Val(MyDataSet.Tables(0).Rows(0).Item(0).ToString.Trim) > 0 Then
                    My_StationID = Val(MyDataSet.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
                Else
                    My_StationID = 1
                End If
            Else
                My_StationID = 1
            End If

            SQLSTR = "SELECT StationID FROM  FI_StationMaster WHERE ComputerName ='" & Replace(M_ComputerName.Trim, "'", "''") & "' AND StationName <>'" & Replace(M_FI_StationMaster.StationName, "'", "''") & "'"
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = SQLSTR
                If GetDataSet_FROM_TCPSERVER(SQLSTR, MyDataSet, True, Nothing) = False Then
                End If
            Else
                MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
            End If


            If MyDataSet.Tables(0).Rows.Count > 0 Then
            End If


            ' The new row gets blank printer, drawer, pole display and caller ID settings, 1 for
            ' each of the four print copy counts, 0 for dine-in receipt copies, 36 counters and
            ' the 'Key Pad' password screen.
            SQLSTR = "insert into FI_StationMaster( "
            SQLSTR = SQLSTR & " StationID "
            SQLSTR = SQLSTR & ",StationName "
            SQLSTR = SQLSTR & ",ComputerName "
            SQLSTR = SQLSTR & ",ReceiptPrinterType "
            SQLSTR = SQLSTR & ",ReceiptPrinterName "
            SQLSTR = SQLSTR & ",CashDrawerAttached "
            SQLSTR = SQLSTR & ",ReportPrinterName "
            SQLSTR = SQLSTR & ",BarPrinterName "
            SQLSTR = SQLSTR & ",PoleDisplayCommPort "
            SQLSTR = SQLSTR & ",PoleDisplayWelcomeMessage1 "
            SQLSTR = SQLSTR & ",PoleDisplayWelcomeMessage2 "
            SQLSTR = SQLSTR & ",CallerIDCommPort  "
            SQLSTR = SQLSTR & ",Counter_PrintCopy"
            SQLSTR = SQLSTR & ",Delivery_PrintCopy"
            SQLSTR = SQLSTR & ",Counter_PrintCopy_RECEIPT"
            SQLSTR = SQLSTR & ",Delivery_PrintCopy_RECEIPT"
            SQLSTR = SQLSTR & ",Dine_IN_PrintCopy_RECEIPT"
            SQLSTR = SQLSTR & ",Numbers_Of_Counter "
            SQLSTR = SQLSTR & ",Default_PassWord_Screen"
            SQLSTR = SQLSTR & ") values ("
            SQLSTR = SQLSTR & My_StationID
            SQLSTR = SQLSTR & ",'" & Replace(M_FI_StationMaster.StationName.Trim, "'", "''") & "'"
            SQLSTR = SQLSTR & ",'" & Replace(M_ComputerName, "'", "''") & "'"
            SQLSTR = SQLSTR & ",' '"
            SQLSTR = SQLSTR & ",' '"
            SQLSTR = SQLSTR & ",' '"
            SQLSTR = SQLSTR & ",' '"
            SQLSTR = SQLSTR & ",' '"
            SQLSTR = SQLSTR & ",' '"
            SQLSTR = SQLSTR & ",' '"
            SQLSTR = SQLSTR & ",' '"
            SQLSTR = SQLSTR & ",' '"
            SQLSTR = SQLSTR & ",1"
            SQLSTR = SQLSTR & ",1"
            SQLSTR = SQLSTR & ",1"
            SQLSTR = SQLSTR & ",1"
            SQLSTR = SQLSTR & ",0"
            SQLSTR = SQLSTR & ",36"
            SQLSTR = SQLSTR & ",'Key Pad'"
            SQLSTR = SQLSTR & ")"
            ExecuteSQL(SQLSTR, M_Err_String)
            If M_Err_String.Trim <> "" Then
            End If
            M_FI_StationMaster.StationID = My_StationID
        Else
            ' For an existing station the ID comes from the first matching row; CShort raises an
            ' error if that column holds non-numeric text.
            M_FI_StationMaster.StationID = CShort(MyDataSet.Tables(0).Rows(0)("StationID").ToString().Trim)
        End If

    End Sub

    ''' <summary>
    ''' Builds the status caption and the two indicator labels, and on the first load writes the
    ''' station detail text.
    ''' </summary>
    Private Sub Process_Date_Caption()
        Dim SQLSTR As String = ""
        Dim M_Err_String As String = ""
        Dim MyDataSet As New DataSet

        Lbl_Day_Detail.Text = ""
        ' The caption always starts with the processing date, and the cashier name and sign-in
        ' time in "dd-MMM-yyyy hh:mm tt" form are added only when a cashier name is set.
        Lbl_Day_Detail.Text = "P.Date : " & M_Processing_Bill_Date_dd_MMM_yyyy
        If M_Cashier_Name <> "" Then
            Lbl_Day_Detail.Text = Lbl_Day_Detail.Text & " Cashier:" & M_Cashier_Name & " Datetime : " & Format(M_Cashier_IN_Datetime, "dd-MMM-yyyy hh:mm tt")
        End If

        SQLSTR = "select Item_Consumption,Generate_Sale_Invoice from FI_POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code='" & Replace(M_Company_Data.LOC_CODE.Trim, "'", "''") & "'"

        MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
        ' Both indicators are hidden first, so they appear only when the link row for this
        ' location says "Yes".
        lbl_inventory.Visible = False
        lbl_invoice.Visible = False
        If M_Err_String.Trim <> "" Then
            Dim FRM_Message_Box As New MsgBoxThinkSoft(M_MsgBox_Title, M_Err_String, "", True, 0, True)

            FRM_Message_Box.ShowDialog()
            FRM_Message_Box.Dispose()
        End If
        ' Only the first link row is read; the exact trimmed text "Yes" turns real-time stock
        ' deduction on, and any other value, including "yes", sets it to "No".
        If MyDataSet.Tables(0).Rows.Count > 0 Then
            If MyDataSet.Tables(0).Rows(0).Item("Item_Consumption").ToString().Trim = "Yes" Then
                M_Company_Data.Stock_Deduction_RealTime = "Yes"
                lbl_inventory.Visible = True
                ' A new ToolTip object is created on each call that finds the flag on.
                Dim Lbl_inventory_Tip As New ToolTip()
                Lbl_inventory_Tip.BackColor = Color.Black
                Lbl_inventory_Tip.ForeColor = Color.Yellow
                Lbl_inventory_Tip.SetToolTip(Me.lbl_inventory, "Real Time Deduction of Inventory ON")
            Else
                M_Company_Data.Stock_Deduction_RealTime = "No"
            End If
            If MyDataSet.Tables(0).Rows(0).Item("Generate_Sale_Invoice").ToString().Trim = "Yes" Then
                lbl_invoice.Visible = True
                Dim Lbl_Invoice_Tip As New ToolTip()
                Lbl_Invoice_Tip.BackColor = Color.Black
                Lbl_Invoice_Tip.ForeColor = Color.Yellow
                Lbl_Invoice_Tip.SetToolTip(Me.lbl_invoice, "Real Time Invoice Generation in BackOffice")
            End If

        End If

        If X_Load_Screen = False Then
            Dim M_DB_Located As String = ""
            ' For SQL Server the physical file path is read from master..sysdatabases by database
            ' name; if there is an error or no match, "DB Located" stays blank.
            If M_MS_Sql_Database = True Then
                SQLSTR = "select FileName from master..sysdatabases where name ='" & Replace(M_IXBEVO_DB_Path_For_access, "'", "''") & "'"

                MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
                If M_Err_String.Trim = "" Then
                    If MyDataSet.Tables(0).Rows.Count > 0 Then
                        M_DB_Located = MyDataSet.Tables(0).Rows(0).Item(0).ToString.Trim

                    End If
                End If
                MyDataSet.Dispose()
            End If


            Txt_Station_Details.BorderStyle = BorderStyle.None
            Txt_Station_Details.Text = Txt_Station_Details.Text & "Location : " & M_Company_Data.LOC_CODE & vbCrLf
            Txt_Station_Details.Text = Txt_Station_Details.Text & "Station  ID   : " & M_FI_StationMaster.StationID.ToString.Trim & vbCrLf
            Txt_Station_Details.Text = Txt_Station_Details.Text & "Station  Name : " & M_FI_StationMaster.StationName.Trim & vbCrLf
            Txt_Station_Details.Text = Txt_Station_Details.Text & "Station  Type : " & M_POS_CLIENT_SERVER & vbCrLf
            Txt_Station_Details.Text = Txt_Station_Details.Text & "Computer Name : " & M_ComputerName.Trim & vbCrLf
            Txt_Station_Details.Text = Txt_Station_Details.Text & "Type Of Business : " & M_Company_Data.Type_Of_Business & vbCrLf
            Txt_Station_Details.Text = Txt_Station_Details.Text & "Application Path : " & My.Application.Info.DirectoryPath & vbCrLf
            If M_MS_Access_Database = True Then
                Txt_Station_Details.Text = Txt_Station_Details.Text & "DB Type : Access" & vbCrLf
                Txt_Station_Details.Text = Txt_Station_Details.Text & "DB Path : " & M_IXBEVO_DB_Path_For_access.Trim & vbCrLf
            Else
                ' In cloud mode a single product line replaces the server, database name and file
                ' location lines.
                If XXX_Is_Cloud_Restaurant_Sofware = False Then
                    Txt_Station_Details.Text = Txt_Station_Details.Text & "DB Type  : SQL" & vbCrLf
                    Txt_Station_Details.Text = Txt_Station_Details.Text & "Sever      : " & M_IXBEVO_SQL_SERVER_NAME & vbCrLf
                    Txt_Station_Details.Text = Txt_Station_Details.Text & "DB Name : " & M_IXBEVO_DB_Path_For_access.Trim & vbCrLf
                    Txt_Station_Details.Text = Txt_Station_Details.Text & "DB Located : " & M_DB_Located.Trim & vbCrLf
                Else
                    Txt_Station_Details.Text = Txt_Station_Details.Text & "Product : Fabrikam Restaurant Cloud Software" & vbCrLf
                End If
            End If

            Txt_Station_Details.BackColor = Color.White
        End If
        ' The indicators stay visible only when MCB is "LOCAL"; any other MCB value hides them
        ' whatever the link table says.
        If M_Company_Data.MCB <> "LOCAL" Then
            lbl_invoice.Visible = False
            lbl_inventory.Visible = False
        End If
    End Sub

    Private Sub Txt_Station_Details_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Station_Details.Leave

    End Sub


    ''' <summary>
    ''' Because rights are read ordered by Right_ID, only the user's lowest right is checked: 1
    ''' opens dine-in, 2 repeats counter sessions and 3 opens delivery. For example, rights {2, 5}
    ''' lead to counter mode, and a lowest right of 4 or more does nothing.
    ''' </summary>
    Private Sub Proc_for_StartUp_Login()
        Dim SQLSTR As String = ""
        Dim M_Err_String As String = ""
        Dim MyDataSet As New DataSet

        Dim My_User_ID As Integer = 0
        Dim M_First_Name As String = ""

        SQLSTR = "select User_ID,First_name from FI_USERMAST where Authorize_Code='" & Replace(XX_Form_Key_Press_KeyChar.Trim, "'", "''") & "'"
        MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
        If MyDataSet.Tables(0).Rows.Count > 0 Then
            My_User_ID = MyDataSet.Tables(0).Rows(0).Item("User_ID")
            M_First_Name = MyDataSet.Tables(0).Rows(0).Item("First_name").ToString.Trim
            SQLSTR = "select Right_ID from FI_User_Rights_Master where User_ID =" & My_User_ID & " order by Right_ID"
            MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
            If MyDataSet.Tables(0).Rows.Count > 0 Then
                If MyDataSet.Tables(0).Rows(0).Item("Right_ID") = 1 Then
                    ' The user globals are set only while the invoice screen runs and are cleared
                    ' once M_Proc_Invoice returns.
                    M_User_ID = My_User_ID
                    M_User_Name = M_First_Name.Trim
                    M_User_First_Name = M_First_Name.Trim
                    M_Proc_Invoice(Mode_Type.Dine_IN)
                    M_User_ID = 0
                    M_User_Name = ""
                    M_User_First_Name = ""
                End If

                If MyDataSet.Tables(0).Rows(0).Item("Right_ID") = 2 Then
                    M_User_ID = My_User_ID
                    M_User_Name = M_First_Name.Trim
                    M_User_First_Name = M_First_Name.Trim
                    ' The counter screen reopens each time it returns until M_Counter_Logut
                    ' becomes True, and this method never sets that flag to True itself.
                    M_Counter_Logut = False
                    Do Until M_Counter_Logut = True
                        M_Proc_Invoice(Mode_Type.Counter)

                    Loop

                    M_User_ID = 0

                    Exit Sub

                End If

                If MyDataSet.Tables(0).Rows(0).Item("Right_ID") = 3 Then
                    M_User_ID = My_User_ID
                    M_User_Name = M_First_Name.Trim
                    M_User_First_Name = M_First_Name.Trim
                    M_Proc_Invoice(Mode_Type.Delivery)
                    M_User_ID = 0
                    M_User_Name = ""
                    M_User_First_Name = ""
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Language 1 reads MODE_MASTER and any other ID reads MODE_MASTER_Oth_lan filtered by
    ''' Language_ID. Each row is compared with every button's Tag, and only enabled buttons take the
    ''' translated MODE_NAME, so disabled ones keep their current text.
    ''' </summary>
    Private Sub Change_Language(ByVal X_Language_ID As Integer)
        Dim SQLSTR As String = ""
        Dim M_Err_String As String = ""
        Dim MyDataSet As New DataSet

        If X_Language_ID = 1 Then
            SQLSTR = "select "
            SQLSTR = SQLSTR & " MODE_CODE"
            SQLSTR = SQLSTR & " ,MODE_NAME"
            SQLSTR = SQLSTR & " from MODE_MASTER"
        Else
            SQLSTR = "select "
            SQLSTR = SQLSTR & " MODE_CODE"
            SQLSTR = SQLSTR & " ,MODE_NAME"
            SQLSTR = SQLSTR & " from MODE_MASTER_Oth_lan"
            SQLSTR = SQLSTR & " where Language_ID =" & X_Language_ID

        End If
        MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
        If MyDataSet Is Nothing = False Then
            If MyDataSet.Tables(0).Rows.Count > 0 Then
                For I = 0 To MyDataSet.Tables(0).Rows.Count - 1
                    For X_Array = 1 To UBound(Cmd_MB_Button_Array)
                        If MyDataSet.Tables(0).Rows(I).Item("mode_code").ToString.Trim = Cmd_MB_Button_Array(X_Array).Tag.ToString.Trim Then
                            If Cmd_MB_Button_Array(X_Array).Enabled = True Then
                                Cmd_MB_Button_Array(X_Array).Text = MyDataSet.Tables(0).Rows(I).Item("MODE_NAME").ToString.Trim
                            End If
                        End If

                        ' On a SERVER station, every mode code except 103, 107, 109 and 999 is
                        ' labelled "NA". This replaces any translated text and also applies to
                        ' disabled buttons.
                        If M_Company_Data.MCB.Trim.ToUpper = "SERVER" Then
                            If Not (MyDataSet.Tables(0).Rows(I).Item("mode_code").ToString.Trim = "103" Or
                                MyDataSet.Tables(0).Rows(I).Item("mode_code").ToString.Trim = "107" Or
                                MyDataSet.Tables(0).Rows(I).Item("mode_code").ToString.Trim = "109" Or
                                MyDataSet.Tables(0).Rows(I).Item("mode_code").ToString.Trim = "999") Then

                                If MyDataSet.Tables(0).Rows(I).Item("mode_code").ToString.Trim = Cmd_MB_Button_Array(X_Array).Tag.ToString.Trim Then
                                    Cmd_MB_Button_Array(X_Array).Text = "NA"
                                End If
                            End If
                        End If
                    Next
                Next
            End If
        End If
        ' The selected ID is recorded even when the query returned no rows.
        MyDataSet.Dispose()
        X_Language_ID_Selected = X_Language_ID
    End Sub


    ''' <summary>
    ''' The button Tag holds the language ID currently in use, and its Text names the language that
    ''' the next step moves to.
    ''' </summary>
    Private Sub Cmd_Change_Laungage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Change_Laungage.Click

        ' First-click path: the ID already in the Tag is applied as it is, and the caption moves
        ' on to the name of the following language.
        If XX_StartForLanguage = True Then

            M_Second_Language_ID = Val(Cmd_Change_Laungage.Tag.ToString.Trim)
            Call Change_Language(M_Second_Language_ID)
            Cmd_Change_Laungage.Text = M_English_Text
            Dim II As Integer = 0
            ' Example with IDs {"1","2","5"} and names n0, n1, n2: current ID 2 at index 1 sets
            ' the caption to n2, and ID 5 at the last index wraps the caption to n0.
            For II = 0 To UBound(XX_Language_Array)
                If XX_Language_Array(II) = M_Second_Language_ID Then
                    If UBound(XX_Language_Array) > II Then
                        Cmd_Change_Laungage.Text = XX_Language_Name_Array(II + 1)
                        Exit For
                    Else
                        Cmd_Change_Laungage.Text = XX_Language_Name_Array(0)
                        Exit For
                    End If


                End If
            Next
            For I = 0 To UBound(XX_Language_Array)
                If UBound(XX_Language_Array) > II Then
                    Cmd_Change_Laungage.Text = XX_Language_Name_Array(II + 1)
                Else
                    Cmd_Change_Laungage.Text = XX_Language_Name_Array(0)
                End If
            Next
            Cmd_Change_Laungage.Tag = M_Second_Language_ID
            XX_StartForLanguage = False
        Else
            Dim My_Language_Added As Boolean
            My_Language_Added = False
            ' Later clicks choose the first ID in the array greater than the Tag, so the array is
            ' expected in ascending order; with {1,2,5}, Tag 2 moves to 5, and Tag 5 finds nothing
            ' larger.
            For I As Short = 0 To UBound(XX_Language_Array)
                If Val(XX_Language_Array(I)) > Val(Cmd_Change_Laungage.Tag.ToString.Trim) Then
                    M_Second_Language_ID = XX_Language_Array(I)
                    Call Change_Language(M_Second_Language_ID)
                    Cmd_Change_Laungage.Text = M_English_Text
                    If UBound(XX_Language_Array) > I Then
                        Cmd_Change_Laungage.Text = XX_Language_Name_Array(I + 1)

                    Else
                        Cmd_Change_Laungage.Text = XX_Language_Name_Array(0)

                    End If
                    Cmd_Change_Laungage.Tag = M_Second_Language_ID
                    ' Focus goes back to the first mode button so keyboard input continues on the
                    ' menu.
                    Cmd_MB_Button_Array(1).Focus()
                    My_Language_Added = True
                    Exit For
                End If
            Next
            ' When no larger ID exists the toggle wraps to language 1, and the caption shows the
            ' name at index 1 as the next language.
            If My_Language_Added = False Then
                M_Second_Language_ID = 1
                Call Change_Language(M_Second_Language_ID)
                Cmd_Change_Laungage.Text = M_English_Text
                Cmd_Change_Laungage.Text = XX_Language_Name_Array(1)
                Cmd_Change_Laungage.Tag = M_Second_Language_ID
                Cmd_MB_Button_Array(1).Focus()
                My_Language_Added = True

            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds today's sale summary for X_Record_No, turns it into HTML and stores it as a pending
    ''' event row; no mail is sent inside this method.
    ''' </summary>
    Private Sub Create_File_For_Email(X_Record_No As Long)
        Dim MyDataSet As New DataSet
        Dim SQLSTR As String = ""
        Dim M_Err_String As String = ""

        M_Err_String = ""
        Dim OB_Reports_Menus As New Reports(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, M_SQL_Password)

        ' The range covers the current day from 00:00 to 23:59 by the local clock, while the
        ' headings below use the server's time.
        MyDataSet = OB_Reports_Menus.Sale_Summary2(Format(Now, "dd-MMM-yyyy 00:00").Trim,
                                    Format(Now, "dd-MMM-yyyy 23:59").Trim, X_Record_No, "", True, "Cashier Date", M_Err_String, True, False)
        ' An error string, a Nothing dataset or an empty table each logs, shows a message and
        ' returns before any HTML is built.
        If M_Err_String.Trim <> "" Then
            Logevent(M_Err_String)
            MsgBox(M_Err_String, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If MyDataSet Is Nothing = True Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Logevent("Report not created.....for email!")
            Exit Sub
        End If
        If MyDataSet.Tables(0).Rows.Count = 0 Then
            Logevent("Report not found.....for email!")
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        Try
            Application.DoEvents()
            Dim M_HTML_File_Path As String

            ' Separator rows that contain "==" and rows with a blank first column are only marked
            ' deleted here, which keeps the loop indexes valid; AcceptChanges then removes them
            ' before conversion.
            For K = 0 To MyDataSet.Tables(0).Rows.Count - 1
                If InStr(MyDataSet.Tables(0).Rows(K).Item(0).ToString.Trim, "==") > 0 Or MyDataSet.Tables(0).Rows(K).Item(0).ToString.Trim = "" Then
                    MyDataSet.Tables(0).Rows(K).Delete()
                End If
            Next
            MyDataSet.Tables(0).AcceptChanges()
            M_HTML_File_Path = ConvertToHtmlFile(MyDataSet.Tables(0), "Cashier Closing Detail as on : " & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "  Company: " & M_Company_Data.Name & " Location : " & M_Company_Data.LOC_CODE, True)
            Dim X_Rec_Event_ID As Integer = 0
            ' Single quotes in the value returned by ConvertToHtmlFile become double quotes, so it
            ' can sit inside the SQL literal below without escaping.
            M_HTML_File_Path = M_HTML_File_Path.Replace("'", Chr(34))

            ' The next Event_ID is the maximum plus one; no rows or a NULL maximum gives 1.
            SQLSTR = "select max(Event_ID) from FI_Pend_Events"

            MyDataSet = GetDataSet(SQLSTR, M_Err_String, "", True)
            If MyDataSet.Tables(0).Rows.Count = 0 Then
                X_Rec_Event_ID = 1
            Else
                If IsDBNull(MyDataSet.Tables(0).Rows(0).Item(0)) = True Then
                    X_Rec_Event_ID = 1
                Else
                    X_Rec_Event_ID = CInt(MyDataSet.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
                End If

            End If
            SQLSTR = "insert into FI_Pend_Events(Event_ID,Event_Subject,Event_Detail) values("
            SQLSTR = SQLSTR & X_Rec_Event_ID
            SQLSTR = SQLSTR & ",'Cash Closing Report at : " & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "  Company: " & Replace(M_Company_Data.Name, "'", "''") & " Location : " & Replace(M_Company_Data.LOC_CODE, "'", "''") & "'"
            If M_MS_Access_Database = True Then
                SQLSTR = SQLSTR & ",'" & M_HTML_File_Path.ToString.Trim & "'"
            Else
                ' SQL Server gets an N'' literal so Unicode text in the HTML is kept, while Access
                ' takes a plain literal.
                SQLSTR = SQLSTR & ",N'" & M_HTML_File_Path.ToString.Trim & "'"
            End If
            SQLSTR = SQLSTR & ")"
            ExecuteSQL(SQLSTR, M_Err_String)
            If M_Err_String.Trim <> "" Then
                ' A failed insert is rethrown so the Catch block logs it; errors inside this Try
                ' are only logged and never shown to the user.
                Throw New Exception(M_Err_String)
            End If

        Catch ex As Exception
            Logevent(ex.Message.Trim)
        End Try



    End Sub

End Class
