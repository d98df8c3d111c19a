' Sets up the back-office main window's menus when it loads, and opens the dialogs and reports
' behind them. Load first reads the user's rights (ids 1000 to 8999) into the shared X_Ds, and the
' SetAllMenuItems overloads walk the menu tree against it so that only granted items show. Menus
' are then hidden by the company's MCB role, license, authorise code and cloud flags, captions are
' translated from X_Ds_Oth_Lan, and fonts are scaled. Most click handlers open their form modally
' and dispose it once it closes, passing connection and location settings held in shared M_
' variables. The two delete commands put destructive work behind a typed code and a Yes/No
' confirmation.
Imports TorveVan.Main
Imports PrisaTro

Partial Public Class MDI_BackOffice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: the rights filter needs X_Ds loaded first, and the Spa/Saloon captions
    ''' are set after translation, so they replace any translated text for those three items.
    ''' </summary>
    Private Sub MDI_BackOffice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Booking_Str As String = ""
        ' The menus take the language chosen on the main screen.
        XX_LanguageID = M_Frm_Main_Entry.X_Language_ID_Selected
        ' The correlated subquery puts the item's RIGHT_ID in RightAccess when this user holds
        ' that right and NULL when not, so each row for rights 1000 to 8999 shows whether the user
        ' may see that menu.
        X_Str = " SELECT  A.Right_ID,A.Right_name,A.Menu_Name"
        X_Str = X_Str & ",(SELECT RIGHT_ID FROM FI_User_Rights_Master "
        X_Str = X_Str & " WHERE User_ID=" & M_User_ID
        X_Str = X_Str & " and  RIGHT_ID=A.RIGHT_ID) AS [RightAccess]"
        X_Str = X_Str & " FROM FI_Rights_Master A "
        X_Str = X_Str & "  WHERE RIGHT_ID > 999"
        X_Str = X_Str & "  and RIGHT_ID < 9000"
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        ' A non-empty X_Error after the query disposes the form and ends the load, so none of the
        ' menu setup below runs.
        If X_Error.Trim <> "" Then
            Me.Dispose()
            Exit Sub
        End If
        ' User 1 skips the rights filter and keeps every menu as designed; any other user sees
        ' only the items whose Tag matches a granted right.
        If M_User_ID <> 1 Then
            SetAllMenuItems(MenuStrip, True)
        End If
        X_Ds.Dispose()
        ' On a CLIENT station the master-data and setup menus are hidden. The group, item and
        ' service-provider click handlers also send CLIENT stations to
        ' M_Proc_Master_Controlled_By_RS, so both checks must be kept in step.
        If M_Company_Data.MCB.Trim = "CLIENT" Then
            Mnu_User_Master.Visible = False
            Mnu_User_Right_Master.Visible = False
            Mnu_Driver_Master.Visible = False
            Menu_Item_Master.Visible = False
            Menu_Group_Master.Visible = False
            Mnu_FI_POS_Configuration.Visible = False
            Mnu_Grp_Master.Visible = False
            Mnu_Loc_Master.Visible = False
            Mnu_Itmmast.Visible = False
            Mnu_Service_Provider.Visible = False
            Mnu_Card_Master.Visible = False
            Mnu_Purchase.Visible = False
            Mnu_Purchase_Return.Visible = False
            Mnu_User_Setup.Visible = False
            Mnu_Fi_Loc_Master.Visible = False
            TableToolStripMenuItem.Visible = False
            Mnu_Import_Masters.Visible = False
            Mnu_Refresh_Stock_Balance.Visible = False
            Mnu_Refresh_Menu_Group_Tree.Visible = False
            Mnu_Process_DO_Invoice.Visible = False
            Mnu_Define_Payment_Method.Visible = False
            Mnu_Discount_HappyHour_Configuration.Visible = False
        Else
        End If
        ' The location master stays visible only for roles other than CLIENT and LOCAL, such as
        ' SERVER.
        If M_Company_Data.MCB.Trim = "CLIENT" Or M_Company_Data.MCB.Trim = "LOCAL" Then
            Mnu_Fi_Loc_Master.Visible = False
        End If
        ' A SERVER station hides the printing-design menus, the cashier-login kill and the
        ' per-item printer and display definitions.
        If M_Company_Data.MCB.Trim = "SERVER" Then
            Mnu_Invoice_Printing_Design.Visible = False
            Mnu_Receipt_Printing_Design.Visible = False
            Mnu_KOT_Printing_Design.Visible = False
            Mnu_Kill_Cashier_Login.Visible = False
            Mnu_Define_KitchenPrinter_Against_Items.Visible = False
            Mnu_Define_KD_Against_Items.Visible = False
        End If
        ''''''''''''''''''''''''''Change Language
        X_Str = "select Right_ID,Right_name from FI_Rights_Master_Oth_lan where Language_ID =" & XX_LanguageID
        X_Ds_Oth_Lan = GetDataSet(X_Str, X_Error, "", True)
        If XX_LanguageID > 1 Then
            If X_Error.Trim = "" Then
                If X_Ds_Oth_Lan.Tables(0).Rows.Count > 0 Then
                    SetAllMenuItems_CHANGE_LANGUAGE(MenuStrip)
                End If
            End If
            X_Ds_Oth_Lan.Dispose()
            ' While a non-default language is active, the export used to define another language
            ' is hidden.
            Mnu_Export_Master_To_Define_Another_Language.Visible = False
        End If
        Mnu_Register_PDA_License.Visible = False
        ' Fonts are scaled once per load; a second call would multiply the sizes again.
        SetAllMenuItems_CHANGE_FONT(MenuStrip)
        SetupRoomManagementToolStripMenuItem.Visible = False
        ' Room-management setup is hidden first and shown only for one fixed authorise code.
        If M_Authorise_Code = "971500000001" Then
            SetupRoomManagementToolStripMenuItem.Visible = True
        Else
        End If
        ' Demo installs get no unregister option; licensed ones do.
        If IsDemoVersion_VOLSR() = True Then
            Mnu_UnRegister_License.Visible = False
        Else
            Mnu_UnRegister_License.Visible = True
        End If
        ' Same pattern as room management: the table-script menu appears only for its own fixed
        ' authorise code.
        Mnu_Generate_Table_Script.Visible = False
        If M_Authorise_Code = "971500000002" Then
            Mnu_Generate_Table_Script.Visible = True
        Else
        End If
        ''''''''''''''''''''''''Spa
        If M_Company_Data.Type_Of_Business = "Spa" Or M_Company_Data.Type_Of_Business = "Saloon" Then
            ' Because this runs after SetAllMenuItems_CHANGE_LANGUAGE, these three captions stay
            ' in English even when another language is active.
            Menu_Process.Text = "Service" : Menu_Item_Master.Text = "Services" : Menu_Group_Master.Text = "Services Group"

        End If
        If XXX_Is_Cloud_Restaurant_Sofware = True Then
            Mnu_Location_Code_Define.Visible = False
        End If
        ' Cloud installs without inventory also hide stock, supplier, transaction, consumption and
        ' SMS menus; some of them may already be hidden by the CLIENT rule.
        If XXX_Is_Cloud_Restaurant_Sofware = True And XXX_Cloud_Is_Inventory_Required = False Then
            Mnu_FI_POS_Configuration.Visible = False
            Mnu_Discount_HappyHour_Configuration.Visible = False
            Mnu_Grp_Master.Visible = False
            Mnu_Loc_Master.Visible = False
            Mnu_Itmmast.Visible = False
            Mnu_Supplier_BO.Visible = False
            TransactionsToolStripMenuItem.Visible = False
            Mnu_Consumption_Menu.Visible = False
            Mnu_SMS_History_bulk_Msg_Mnu.Visible = False

        End If
    End Sub
    Private Sub Mnu_Station_Information_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Station_Information.Click
        Dim FrmObj As New Frm_FI_StationMaster
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub
    Private Sub Menu_Process_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Process.Click

    End Sub
    Private Sub Menu_Group_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Group_Master.Click
        ' CLIENT stations do not edit masters here; they are handed to
        ' M_Proc_Master_Controlled_By_RS instead.
        If M_Company_Data.MCB.Trim = "CLIENT" Then
            M_Proc_Master_Controlled_By_RS()
            Exit Sub
        End If
        ' M_User_PassWord is shared, and several report handlers set it to "", so after any of
        ' those reports this form receives an empty password.
        Dim FrmObj As New Frm_FI_GRP_MASTER(True, M_User_ID, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
        ' This runs only after the modal dialog closes, so it sees whatever was saved there.
        Level_Text_Code_to_Level_Text_Name()
    End Sub
    Private Sub Menu_Item_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Item_Master.Click
        If M_Company_Data.MCB.Trim = "CLIENT" Then
            M_Proc_Master_Controlled_By_RS()
            Exit Sub
        End If

        Dim FrmObj As New Frm_FI_Itmmast(True, M_User_ID, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, "1009", M_FI_StationMaster.StationID)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub


    Private Sub Mnu_Location_Code_Define_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Location_Code_Define.Click
        Dim FrmObj As New Frm_Location_Code_Define()
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub


    Private Sub Mnu_Invoice_Printing_Design_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Invoice_Printing_Design.Click
        Dim FrmObj As New Frm_Bill_Printing_Design_TEMPLATE
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub

    Private Sub Mnu_KOT_Printing_Design_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_KOT_Printing_Design.Click
        Dim FrmObj As New Frm_KOT_Printing_Design_TEMPLATE
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub

    ''' <summary>
    ''' Depends on X_Ds still holding the rights rows that Load read.
    ''' </summary>
    Private Sub User_Settings()
        SetAllMenuItems(MenuStrip, True)

        If M_User_ID <> 1 Then
            For Each item As ToolStripMenuItem In MenuStrip.Items

            Next

        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the top-level items, then passes each ToolStripMenuItem's drop-down list
    ''' to the collection overload, which sets Visible rather than Enabled. The exact GetType test
    ''' means subclasses of ToolStripMenuItem are not descended into.
    ''' </summary>
    Public Sub SetAllMenuItems(ByRef menuStrip As MenuStrip, ByVal enable As Boolean)
        For Each item As ToolStripItem In menuStrip.Items
            item.Enabled = enable
            If (item.GetType Is GetType(ToolStripMenuItem)) Then
                Dim menu As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                SetAllMenuItems(menu.DropDownItems, enable)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets each item's Visible to enable, then filters ToolStripMenuItems by Tag. For example, Tag
    ''' "1005" hides the item unless some row's RightAccess is "1005". Tag "9100" is not below 9000,
    ''' so it keeps Visible = enable.
    ''' </summary>
    Public Sub SetAllMenuItems(ByRef menus As ToolStripItemCollection, ByVal enable As Boolean)
        For Each item As ToolStripItem In menus
            item.Visible = enable
            If (item.GetType Is GetType(ToolStripMenuItem)) Then
                Dim menu As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                Try
                    Dim I As Int16
                    ' If X_Ds has no rows this loop never runs, so no item is hidden by rights.
                    For I = 0 To X_Ds.Tables(0).Rows.Count - 1
                        If item.Tag.ToString IsNot Nothing Then
                            If Val(item.Tag.ToString.Trim) < 9000 Then
                                item.Visible = False
                                ' The first matching row shows the item and ends the search; items
                                ' that match no row stay hidden.
                                If X_Ds.Tables(0).Rows(I).Item("RightAccess").ToString.Trim = item.Tag.ToString.Trim Then
                                    item.Visible = True
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    ' Children always start from True and are then filtered by their own Tag, so a
                    ' child's rights do not depend on its parent's. A hidden parent still hides
                    ' its whole drop-down.
                    SetAllMenuItems(menu.DropDownItems, True)
                Catch ex As Exception
                    ' A Tag of Nothing makes ToString raise an exception. Handling it here keeps
                    ' the item at Visible = enable and still filters its children.
                    SetAllMenuItems(menu.DropDownItems, True)
                End Try

            End If
        Next


    End Sub
    Private Sub Mnu_Blank_DB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Blank_DB.Click
        ' The caption value is set before each Frm_Check_Authorize_Code is created; the two
        ' prompts in this handler use different values.
        M_Frm_Check_Authorize_Code_Load_Add_Caption = "5*6*"
        Dim FrmObj As New Frm_Check_Authorize_Code
        FrmObj.ShowDialog()
        ' An empty entry closes the prompt quietly and writes no log record.
        If FrmObj.Txt_String.Text.Trim = "" Then
            FrmObj.Dispose()
            Exit Sub
        End If
        ' The log record is written before the confirmation, so it appears even if the user then
        ' answers No.
        If FrmObj.Txt_String.Text.Trim = M_Delete_Transactions_And_Masters_Code Then
            M_Proc_Write_Report_Click_Record("Delete all Transaction and Masters")
            Dim I As Int16 = MsgBox("Are you sure to delete all Transactions + Masters for server : " & M_IXBEVO_SQL_SERVER_NAME & ",  DB " & M_IXBEVO_SQL_DB_NAME & "......?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            ' 6 is the Yes result. DefaultButton2 makes No the default, so pressing Enter cancels.
            If I = 6 Then
                ' Transactions are deleted before the second code is asked for, so a wrong master
                ' code still leaves the transactions removed.
                Delete_Trasactions()
                Dim MyMsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Now Please Enter the password for removing Master....!", "", True, 0, True)
                MyMsgBoxThinkSoft.ShowDialog()
                MyMsgBoxThinkSoft.Dispose()
                M_Frm_Check_Authorize_Code_Load_Add_Caption = "6*8*"
                Dim FrmObj1 As New Frm_Check_Authorize_Code
                FrmObj1.ShowDialog()
                If FrmObj1.Txt_String.Text.Trim <> "" And FrmObj1.Txt_String.Text.Trim = M_Delete_Masters_Code Then
                    Delete_Masters()
                Else
                    Dim MyMsgBoxThinkSoft_1 As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Wrong Password for removing the masters....!", "", True, 0, True)
                    MyMsgBoxThinkSoft_1.ShowDialog()
                    MyMsgBoxThinkSoft_1.Dispose()
                End If
                ' Whatever the master outcome, this message is followed by End, which terminates
                ' the application. The closing Dispose below is reached only after No or a wrong
                ' first code.
                Dim MyMsgBoxThinkSoft_2 As New MsgBoxThinkSoft(M_MsgBox_Title, "Now Re-Starting Application.......!", "", True, 0, True)
                MyMsgBoxThinkSoft_2.ShowDialog()
                MyMsgBoxThinkSoft_2.Dispose()
                End
            End If
        Else
            M_Proc_Write_Report_Click_Record("PASSWORD Fail For Delete all Transaction and Masters")
            Dim MyMsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Invalid Password.......!", "", True, 0, True)
            MyMsgBoxThinkSoft.ShowDialog()
            MyMsgBoxThinkSoft.Dispose()
        End If
        FrmObj.Dispose()
    End Sub

    Private Sub Mnu_Delete_Transaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Delete_Transaction.Click
        M_Frm_Check_Authorize_Code_Load_Add_Caption = "3*4*"
        Dim FrmObj As New Frm_Check_Authorize_Code
        FrmObj.ShowDialog()
        ' Unlike the full wipe, this path logs only after the user answers Yes, and the deletion
        ' itself is left to Frm_Delete_Transactions.
        If FrmObj.Txt_String.Text.Trim <> "" Then
            If FrmObj.Txt_String.Text.Trim = M_Delete_Transactions_Code Then
                Dim I As Int16 = MsgBox("Are you sure to delete all Transactions for server : " & M_IXBEVO_SQL_SERVER_NAME & ",  DB " & M_IXBEVO_SQL_DB_NAME & "......?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                If I <> 6 Then
                    FrmObj.Dispose()
                    Exit Sub
                End If
                M_Proc_Write_Report_Click_Record("Delete Transactions")
                Dim FrmObjNew As New Frm_Delete_Transactions
                FrmObjNew.ShowDialog()
                FrmObjNew.Dispose()
            Else
                M_Proc_Write_Report_Click_Record("PASSWORD Fail For Delete all Transaction")
                Dim MyMsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Invalid Password.......!", "", True, 0, True)
                MyMsgBoxThinkSoft.ShowDialog()
                MyMsgBoxThinkSoft.Dispose()
            End If
        Else
        End If
    End Sub


    Private Sub Mnu_Receipt_Printing_Design_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Receipt_Printing_Design.Click
        Dim FrmObj As New Frm_Receipt_Printing_Design_TEMPLATE
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub
    Private Sub Mnu_Sale_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Sale_Summary.Click
        ' Clears the shared password before opening the report; later handlers that pass
        ' M_User_PassWord will also see it empty.
        M_User_PassWord = ""
        M_Proc_Write_Report_Click_Record("Sale Summary")
        Dim General_DB_Path As String
        General_DB_Path = M_DB_TYPE & ";" & M_IXBEVO_DB_Path_For_access & ";" & M_IXBEVO_SQL_SERVER_NAME & ";"

        ' This report connects with the SQL login values instead of the user name. Its date format
        ' gains a 12-hour time: "dd/MM/yyyy" becomes "dd/MM/yyyy hh:mm tt".
        Dim Frm_Obj As New Frm_Sale_Summary(True, M_SQL_User, M_SQL_Password, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format & " hh:mm tt", M_FI_StationMaster.StationID, XX_LanguageID, M_SQL_User)
        Frm_Obj.ShowDialog()
        Frm_Obj.Dispose()
    End Sub
    Private Sub Mnu_Item_Group_Qty_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Item_Group_Qty_Summary.Click
        M_User_PassWord = ""
        M_Proc_Write_Report_Click_Record("Item Qty Summary")
        Dim Frm_Obj As New Frm_Sale_Item_Qty_Summary(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID)
        Frm_Obj.ShowDialog()
        Frm_Obj.Dispose()

    End Sub
    Private Sub Mnu_Item_Group_Value_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Item_Group_Value_Summary.Click
        M_Proc_Write_Report_Click_Record("Item Value Summary")
        M_User_PassWord = ""
        Dim FrmObj As New Frm_Sale_Item_Value_Summary(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID)
        FrmObj.ShowDialog()
        FrmObj.Dispose()

    End Sub


    Private Sub Mnu_Day_Cash_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Day_Cash_Summary.Click
        ' Same time suffix as the sale summary, so the report shows times as well as dates.
        Dim DateFormat As String = M_Date_Format & " hh:mm tt"
        M_Proc_Write_Report_Click_Record("Day Cash Summary")
        ' Unlike the neighbouring reports, this one passes M_User_PassWord unchanged, so it
        ' receives whatever value an earlier handler left.
        Dim FrmObj As New Frm_Day_Cash_Summary(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, DateFormat, M_FI_StationMaster.StationID)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub

    Private Sub Mnu_Mode_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Mode_Summary.Click
        M_Proc_Write_Report_Click_Record("Mode Summary")
        Dim FrmObj As New Frm_Mode_Summary(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub


    Private Sub Mnu_Service_Provider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Service_Provider.Click
        If M_Company_Data.MCB.Trim = "CLIENT" Then
            M_Proc_Master_Controlled_By_RS()
            Exit Sub
        End If
        Dim FrmObj As New Frm_Service_Provider(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub

    Private Sub Mnu_Pending_Bill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Pending_Bill.Click
        M_Proc_Write_Report_Click_Record("Pending Bill")
        M_User_PassWord = ""
        Dim FrmObj As New Frm_Pending_Bill(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub

    Private Sub Mnu_Rpt_Service_Provider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Rpt_Service_Provider.Click
        ' Unlike the load checks, MCB is not trimmed here, so only an exact "SERVER" blocks the
        ' report.
        If M_Company_Data.MCB = "SERVER" Then
            MsgBox("Not applicable for Master DB.....!", vbInformation, "Contoso")
            Exit Sub
        End If
        M_Proc_Write_Report_Click_Record("Service Provider Summary")
        M_User_PassWord = ""
        Dim FrmObj As New Frm_Sale_Service_Provider_Summary(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID, M_SQL_User)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub

    Private Sub Mnu_Rpt_User_Wise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Rpt_User_Wise.Click
        M_User_PassWord = ""
        M_Proc_Write_Report_Click_Record("User Wise Summary")
        Dim FrmObj As New Frm_Sale_User_Summary(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub

    Private Sub Mnu_Item_Category_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Item_Category_Summary.Click
        ' Same untrimmed SERVER check as the service-provider report.
        If M_Company_Data.MCB = "SERVER" Then
            MsgBox("Not applicable for Master DB.....!", vbInformation, "Contoso")
            Exit Sub
        End If
        M_Proc_Write_Report_Click_Record("Item Category Summary")
        M_User_PassWord = ""
        Dim FrmObj As New Frm_Item_Category_Summary(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID, M_SQL_User)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub

    Private Sub Mnu_RePrint_Settled_Invoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_RePrint_Settled_Invoice.Click
        M_User_PassWord = ""
        M_Proc_Write_Report_Click_Record("Reprint Settled Invoice")
        Dim FrmObj As New Frm_RePrint_Settled_Invoice(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID)
        FrmObj.ShowDialog()
        FrmObj.Dispose()
    End Sub

    Private Sub Change_Language_Text()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Change_Language_Text()

    End Sub


    ''' <summary>
    ''' Walks the control tree depth-first. Menu strips go to GetMenuTexts, other tool strips are
    ''' shown in a message box, and any other control is searched for children.
    ''' </summary>
    Private Sub LoopThroughControls(ByVal xControl As Control)
        Dim ix As Integer
        Dim numControls As Integer
        Dim myname As String = ""
        myname = Me.Name
        ' A control without children ends the recursion at that branch.
        If xControl.Controls.Count = 0 Then
            Exit Sub
        End If
        numControls = xControl.Controls.Count
        For ix = 0 To numControls - 1
            ' MenuStrip derives from ToolStrip, so it must be tested first, or menu strips would
            ' take the ToolStrip branch.
            If TypeOf xControl.Controls.Item(ix) Is MenuStrip Then
                GetMenuTexts(CType(xControl.Controls.Item(ix), MenuStrip))
            ElseIf TypeOf (xControl.Controls.Item(ix)) Is ToolStrip Then
                MsgBox(xControl.Controls.Item(ix))
            Else
                LoopThroughControls(xControl.Controls.Item(ix))
            End If
        Next
    End Sub
    Friend Sub GetMenuTexts(ByVal MyMenu As MenuStrip)
        Dim index As Integer
        Dim numItems As Integer
        Dim sValue As String = ""
        'get a count of the items in the menu
        numItems = MyMenu.Items.Count
        'loop through the menu's items
        For index = 0 To numItems - 1
        Next
    End Sub

    ''' <summary>
    ''' Recurses into every drop-down list depth-first; the recursion stops at items that have no
    ''' drop-down children.
    ''' </summary>
    Friend Sub GetMenuItemTexts(ByVal MenuName As String, ByVal MyItem As ToolStripMenuItem)
        Dim index As Integer
        Dim numItems As Integer
        Dim sValue As String = ""

        'get a count of the items in the menu
        numItems = MyItem.DropDownItems.Count
        'loop through the menu's items
        For index = 0 To numItems - 1
            GetMenuItemTexts(MenuName, MyItem.DropDownItems(index))

        Next
    End Sub
    ''' <summary>
    ''' When another language is active, items without a Tag are hidden. An empty translated name
    ''' keeps the current text.
    ''' </summary>
    Public Sub SetAllMenuItems_CHANGE_LANGUAGE(ByRef menuStrip As MenuStrip)
        SetAllMenuItems_CHANGE_LANGUAGE(menuStrip.Items)
    End Sub
    ''' <summary>
    ''' Only ToolStripMenuItems are considered, so separators and other item types keep their text
    ''' and visibility.
    ''' </summary>
    Public Sub SetAllMenuItems_CHANGE_LANGUAGE(ByRef menus As ToolStripItemCollection)
        For Each item As ToolStripItem In menus
            If (item.GetType Is GetType(ToolStripMenuItem)) Then
                Dim menu As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                If menu.Tag IsNot Nothing Then
                    ' Val turns the Tag into a number for the filter: Tag "1005" becomes
                    ' "Right_Id=1005", and a non-numeric Tag becomes "Right_Id=0".
                    Dim dr() As DataRow = X_Ds_Oth_Lan.Tables(0).Select("Right_Id=" & Val(menu.Tag.ToString))

                    If dr.Count > 0 Then
                        ' A blank translated name leaves the designed caption in place.
                        If dr(0).Item("Right_name").ToString.Trim <> "" Then
                            menu.Text = dr(0).Item("Right_name").ToString.Trim
                        End If
                    End If
                    ' Only tagged items are descended into; the children of a hidden untagged item
                    ' keep their original captions.
                    SetAllMenuItems_CHANGE_LANGUAGE(menu.DropDownItems)
                Else
                    menu.Visible = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scales the font of every menu item, at every level, by the POS.ini FONT SIZE ratio, as
    ''' Resize_Form does for the controls (menu items are not controls, so it does not reach them).
    ''' </summary>
    Public Sub SetAllMenuItems_CHANGE_FONT(ByRef menuStrip As MenuStrip)
        SetAllMenuItems_CHANGE_FONT(menuStrip.Items)
    End Sub
    ''' <summary>
    ''' Multiplies each size by M_Form_Ratio_Font_Size while keeping the font name and style. For
    ''' example, 9 pt at a ratio of 1.25 becomes 11.25 pt, and a ratio of 1 leaves the size
    ''' unchanged.
    ''' </summary>
    Public Sub SetAllMenuItems_CHANGE_FONT(ByRef menus As ToolStripItemCollection)
        For Each item As ToolStripItem In menus
            item.Font = New Font(item.Font.Name, CSng(item.Font.Size * M_Form_Ratio_Font_Size), item.Font.Style)
            ' TypeOf also matches subclasses of ToolStripMenuItem, unlike the exact GetType tests
            ' in the rights and language walkers.
            If TypeOf item Is ToolStripMenuItem Then SetAllMenuItems_CHANGE_FONT(DirectCast(item, ToolStripMenuItem).DropDownItems)
        Next
    End Sub

End Class
