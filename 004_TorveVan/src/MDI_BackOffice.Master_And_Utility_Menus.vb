' Menu handlers of the back-office MDI form: each one either opens a modal form through
' XX_Show_Form or runs a routine and reports the outcome through XX_Message. Simple masters share
' Frm_Master_Data_Grid, which is given a save lambda. The lambda turns the edited row into XML
' with XX_Row_XML and hands it, with the station's identity (computer name, IP, MAC, OS user), to
' a PrisaTro or VelriTia routine. All handlers read the same module-level M_ globals for user,
' password, database type and paths, the company's LOC_CODE and this station. Most report items
' record the click first. Pickers built on Frm_Help read the chosen row from its fg1 grid before
' the form is disposed.
Imports TorveVan.Main
Imports PrisaTro

''' <summary>
''' The back office's menu items: each opens its form or runs its routine as the user of the
''' back office (M_User_Name) on this station's database.
''' </summary>
Partial Public Class MDI_BackOffice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ShowDialog blocks until the form closes, and Dispose then frees it. Every caller passes a
    ''' newly built form, so no disposed form is ever shown again.
    ''' </summary>
    Private Sub XX_Show_Form(ByVal X_Form As Form)
        X_Form.ShowDialog()
        X_Form.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True only when the Yes button was pressed, so closing the box any other way counts
    ''' as No. The box is disposed only after X_Return_Value has been read.
    ''' </summary>
    Private Function XX_Ask(ByVal X_Question As String) As Boolean
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Question, "YesNo", True, 0, True)
        X_MsgBox.ShowDialog()
        XX_Ask = (X_MsgBox.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES)
        X_MsgBox.Dispose()
    End Function

    ''' <summary>
    ''' Builds a new PrisaTroTrans on each call from the current globals, so a change to M_User_Name
    ''' or M_User_PassWord shows up in the next call. The purchase items blank M_User_PassWord.
    ''' </summary>
    Private Function XX_PrisaTroTrans() As PrisaTroTrans
        Return New PrisaTroTrans(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, M_SQL_Password)
    End Function

    ''' <summary>
    ''' Also built new on each call, but it is given an empty SQL password rather than
    ''' M_SQL_Password.
    ''' </summary>
    Private Function XX_Transactions() As VelriTia.Transactions
        Return New VelriTia.Transactions("SAPOSRetailOffice", "NR", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
    End Function

#Region "File"

    ''' <summary>
    ''' The update a server station runs at start when its database is older than the program:
    ''' the tables and columns of every part, then the indexes on the reopened connection.
    ''' </summary>
    Private Sub UpdateDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateDatabaseToolStripMenuItem.Click
        ' Any answer but Yes leaves both the database and the click record untouched.
        If XX_Ask("Are you sure to update the database " & M_IXBEVO_SQL_DB_NAME & "......?") = False Then Exit Sub
        M_Proc_Write_Report_Click_Record("Update Database")
        ' DoUpdateDataBase on the main entry form runs first, then PrisaTro's two updates. The
        ' global connection is reopened only after all of these, so CreateIndex works against the
        ' updated schema.
        M_Frm_Main_Entry.DoUpdateDataBase()
        Dim Loc_DB As PrisaTroTrans = XX_PrisaTroTrans()
        Loc_DB.Update_Database()
        Loc_DB.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
        M_Proc_Open_Connection_Gloablly()
        CreateIndex(True)
        XX_Message("Database updated.......!")
    End Sub

    ''' <summary>
    ''' Asks no confirmation and writes no click record. It is the same CreateIndex(True) call that
    ''' the database update ends with, so indexes can be rebuilt on their own.
    ''' </summary>
    Private Sub Mnu_Create_INDEX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Create_INDEX.Click
        CreateIndex(True)
        XX_Message("Indexes created.......!")
    End Sub

    ''' <summary>
    ''' The keys between the invoice header and detail tables: a server database keys them on
    ''' location and invoice, any other on the invoice.
    ''' </summary>
    Private Sub Mnu_Create_Table_Relation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Create_Table_Relation.Click
        ' MCB is trimmed first, so a padded "SERVER  " still gets the server keys. Any other
        ' value, including an empty one, gets the invoice-only keys.
        If M_Company_Data.MCB.Trim = "SERVER" Then
            Create_Relation_FOR_SERVER_ONLY()
        Else
            Create_Relation()
        End If
        XX_Message("Table relations created.......!")
    End Sub

    ''' <summary>
    ''' Drops the work tables the reports leave behind (named Temp_Rnd_... by
    ''' M_Proc_Generate_Temp_File_Name).
    ''' </summary>
    Private Sub Mnu_Delete_Temp_Tables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Delete_Temp_Tables.Click
        Dim X_Error As String = ""
        ' The pattern is passed as the query's single ? parameter. When no DataSet comes back, the
        ' handler leaves silently and X_Error is not shown.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME like ?", X_Error, "Temp_Rnd_%")
        If X_Ds Is Nothing Then Exit Sub
        For Each X_Row As DataRow In X_Ds.Tables(0).Rows
            ' Each returned name is trimmed and handed in turn to M_Proc_Drop_Temp_Table.
            M_Proc_Drop_Temp_Table(X_Row(0).ToString.Trim)
        Next
        ' The number shown is how many names the query returned.
        XX_Message("Deleted Temporary Tables : " & X_Ds.Tables(0).Rows.Count)
    End Sub

    ''' <summary>
    ''' Unregistering gives back the licence registered on this computer. The program is the demo
    ''' version while no licence is registered, and then there is none to give back.
    ''' </summary>
    Private Sub Mnu_UnRegister_License_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_UnRegister_License.Click
        ' Only the demo case produces a message here.
        If IsDemoVersion_VOLSR() = True Then
            XX_Message("Sorry license not registered on this computer (Demo Version)......!")
        End If
    End Sub

    ''' <summary>
    ''' The menu item and the Cmd_Exit button both close this MDI form.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, Cmd_Exit.Click
        Me.Close()
    End Sub

#End Region

#Region "Setups"

    Private Sub Mnu_Company_Information_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Company_Information.Click
        XX_Show_Form(New PrisaTro.Frm_Location_Information(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim))
    End Sub

    Private Sub Mnu_User_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_User_Master.Click
        XX_Show_Form(New Frm_User_Master(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, XX_LanguageID))
    End Sub

    ''' <summary>
    ''' Gives a user the rights of another at this location (M_Proc_Save_FI_User_From_To_Rights):
    ''' the user to copy from, then the user to give them to, each picked from the list of users.
    ''' The owner (user 1) holds every right without rows of his own (M_Proc_Login_User_Right_Check),
    ''' so copied from, he is first given his rows, every right of FI_Rights_Master.
    ''' </summary>
    Private Sub Mnu_User_Right_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_User_Right_Master.Click
        ' Either pick can be cancelled, and cancelling leaves every right as it was.
        Dim X_From_User As Object = XX_Pick_User("Copy Rights From User")
        If X_From_User Is Nothing Then Exit Sub
        Dim X_To_User As Object = XX_Pick_User("Give Rights To User")
        If X_To_User Is Nothing Then Exit Sub
        Dim X_Result As String = ""
        ' Val(X & "") turns the picked User_ID into a number; a picked 1 gives 1 and takes this
        ' branch.
        If Val(X_From_User & "") = 1 Then
            ' The not in subquery inserts only the rights user 1 lacks at this location, so
            ' copying from the owner twice adds no duplicate rows. Both ? placeholders take the
            ' location code.
            ExecuteSQL_With_Parameters("insert into FI_User_Rights_Master(Loc_Code,User_ID,Right_ID) select ?,1,Right_ID from FI_Rights_Master where Right_ID not in(select Right_ID from FI_User_Rights_Master where User_ID=1 and Loc_Code=?)", X_Result, M_Company_Data.LOC_CODE.Trim, M_Company_Data.LOC_CODE.Trim)
        End If
        ' The copy runs only when X_Result is still empty, that is, when the owner insert was not
        ' needed or did not fail. If the insert failed, its error text is shown and nothing is
        ' copied.
        If X_Result = "" Then XX_PrisaTroTrans().M_Proc_Save_FI_User_From_To_Rights(M_Company_Data.LOC_CODE.Trim, Val(X_From_User & ""), Val(X_To_User & ""), M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result)
        ' X_Result is shown whatever it holds: the insert's error, or the text left by the save
        ' routine.
        XX_Message(X_Result)
    End Sub

    ''' <summary>The User_ID of the user picked from the list of users, or Nothing.</summary>
    Private Function XX_Pick_User(ByVal X_Caption As String) As Object
        ' Frm_Help runs the query itself, so active and inactive users are both listed.
        Dim X_Help As New Frm_Help(X_Caption, "select User_ID,First_name,Last_name,Active_InActive from FI_USERMAST order by User_ID", Nothing, Nothing, Me, Nothing, "")
        X_Help.ShowDialog()
        ' The value comes from the grid row that was current when the form closed. The column is
        ' found by name, so the column order in the query does not matter.
        XX_Pick_User = IIf(X_Help.X_Selected, X_Help.fg1(X_Help.fg1.Row, X_Help.fg1.Cols.IndexOf("User_ID")), Nothing)
        X_Help.Dispose()
    End Function

    Private Sub Mnu_TableGroupMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_TableGroupMaster.Click
        ' Arguments are title, select, key column, save lambda and location. The location passed
        ' last matches the query's one ? placeholder; grids whose query has none pass no location.
        ' LOC_CODE is added to the XML as a fixed pair because the select does not return it.
        Dim X_Grid As New Frm_Master_Data_Grid("Table Group Master", "select TABLE_GRP_CD,TABLE_GRP_NAME,Status from FI_TABLE_GROUP_MASTER where LOC_CODE=? order by TABLE_GRP_CD", "TABLE_GRP_CD",
            Function(X_Action As String, X_Row As DataRow, ByRef X_Result As String) XX_PrisaTroTrans().M_Proc_Save_FI_TABLE_GROUP_MASTER(X_Action, M_Company_Data.LOC_CODE.Trim, XX_Row_XML("FI_TABLE_GROUP_MASTER", X_Row, "LOC_CODE", M_Company_Data.LOC_CODE.Trim), M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result), M_Company_Data.LOC_CODE.Trim)
        XX_Show_Form(X_Grid)
    End Sub

    ''' <summary>
    ''' The table layout: a slot of the layout picked from the list opens that table's entry.
    ''' </summary>
    Private Sub Mnu_TableView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_TableView.Click
        ' No condition links a and b, so every group at the location is paired with every template
        ' slot. For example, 2 groups and 3 slots give 6 rows. Table_no is empty wherever no table
        ' sits on that slot.
        Dim X_Str As String = "select a.TABLE_GRP_CD,a.TABLE_GRP_NAME,b.sr_no,(select Table_no from FI_Table_Master where loc_code=a.LOC_CODE and Table_Grp_cd=a.TABLE_GRP_CD and FI_Table_Template_Master_sr_no=b.sr_no) as [Table_no]"
        X_Str = X_Str & " from FI_TABLE_GROUP_MASTER a,FI_Table_Template_Master b where a.LOC_CODE=? order by a.TABLE_GRP_CD,b.sr_no"
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = GetDataSet_With_Parameters(X_Str, X_Error, M_Company_Data.LOC_CODE.Trim)
        If X_Ds Is Nothing Then Exit Sub
        ' The help form is given the prepared DataSet and an empty query string.
        Dim X_Help As New Frm_Help("Table View", "", Nothing, Nothing, Me, X_Ds, "")
        X_Help.ShowDialog()
        If X_Help.X_Selected = True Then
            ' The chosen row's group and slot numbers go through Val, which turns a blank into 0.
            XX_Show_Form(New Frm_Table_Master_Data_Entry(Val(X_Help.fg1(X_Help.fg1.Row, X_Help.fg1.Cols.IndexOf("TABLE_GRP_CD")) & ""), M_Company_Data.LOC_CODE.Trim, Val(X_Help.fg1(X_Help.fg1.Row, X_Help.fg1.Cols.IndexOf("sr_no")) & ""), M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME))
        End If
        ' Disposal covers both the chosen and the cancelled case.
        X_Help.Dispose()
    End Sub

    Private Sub Mnu_Fi_Loc_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Fi_Loc_Master.Click
        XX_Show_Form(New Frm_Selection_FI_LOC_MASTER(""))
    End Sub

    Private Sub Mnu_FI_POS_Configuration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_FI_POS_Configuration.Click
        XX_Show_Form(New Frm_FI_POS_Configuration)
    End Sub

    Private Sub Mnu_Discount_HappyHour_Configuration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Discount_HappyHour_Configuration.Click
        XX_Show_Form(New Frm_Discount_Scheme)
    End Sub

    Private Sub Mnu_Grp_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Grp_Master.Click
        ' GRP_MASTER's XML gets one extra column with an empty value and no location.
        Dim X_Grid As New Frm_Master_Data_Grid("Group (Raw Material)", "select GRP_CD,GRP_SNAME,GRP_NAME,FOR_GRP_CD,GROUP_YN from GRP_MASTER order by LEVEL_TEXT", "GRP_CD",
            Function(X_Action As String, X_Row As DataRow, ByRef X_Result As String) XX_Transactions().M_Proc_Transaction_Grp_Master(XX_Row_XML("GRP_MASTER", X_Row, "Export_To_Zen_Cart", ""), X_Action, X_Result))
        XX_Show_Form(X_Grid)
    End Sub

    Private Sub Mnu_Loc_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Loc_Master.Click
        ' LOC_MASTER rows already carry LOC_CODE, so no fixed pair is added; the user name is
        ' passed separately.
        Dim X_Grid As New Frm_Master_Data_Grid("Location (Raw Material)", "select LOC_CODE,LOC_SNAME,LOC_NAME,FOR_GRP_CD,GROUP_YN from LOC_MASTER order by LEVEL_TEXT", "LOC_CODE",
            Function(X_Action As String, X_Row As DataRow, ByRef X_Result As String) XX_Transactions().M_Proc_Transaction_LOC_MASTER(M_User_Name, X_Action, XX_Row_XML("LOC_MASTER", X_Row), X_Result))
        XX_Show_Form(X_Grid)
    End Sub

    ''' <summary>
    ''' The kitchen (KOT) and the printers P1 to P5 of each menu item, by kitchen name; a changed
    ''' row is saved, items are neither added nor deleted here.
    ''' </summary>
    Private Sub Mnu_Define_KitchenPrinter_Against_Items_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Define_KitchenPrinter_Against_Items.Click
        Dim X_Str As String = "select ItemID,ITEM_CD,ITEM_DESC"
        ' Each entry is "label:column". For example, "P1:P1" adds ",(select Kitchen_Name from
        ' Kitchen_Master where kitchen_no=a.P1) as [P1]", and "KOT" reads a.KITCHEN_NO. A number
        ' with no kitchen gives an empty name.
        For Each X_Col As String In New String() {"KOT:KITCHEN_NO", "P1:P1", "P2:P2", "P3:P3", "P4:P4", "P5:P5"}
            X_Str = X_Str & ",(select Kitchen_Name from Kitchen_Master where kitchen_no=a." & X_Col.Split(":")(1) & ") as [" & X_Col.Split(":")(0) & "]"
        Next
        X_Str = X_Str & " from FI_ITMMAST a order by ITEM_DESC"
        ' Because of AndAlso, an ADD or DELETE returns False without calling the save, and
        ' X_Result is left as the grid gave it. A saved row's XML carries the kitchen names under
        ' KOT and P1 to P5.
        Dim X_Grid As New Frm_Master_Data_Grid("Define Kitchen For Item", X_Str, "ItemID",
            Function(X_Action As String, X_Row As DataRow, ByRef X_Result As String) X_Action = "MODIFY" AndAlso XX_PrisaTroTrans().M_Proc_Save_Kitchen_Printers(XX_Row_XML("FI_ITMMAST", X_Row), M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result))
        XX_Show_Form(X_Grid)
    End Sub

    Private Sub Mnu_Itmmast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Itmmast.Click
        ' The last argument is a fixed literal.
        XX_Show_Form(New Frm_Itmmast(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, "1056"))
    End Sub

    Private Sub Mnu_Driver_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Driver_Master.Click
        ' Same pattern as the table group master: location placeholder, fixed LOC_CODE pair, and
        ' the station's identity passed to the save.
        Dim X_Grid As New Frm_Master_Data_Grid("Driver Master", "select Code,Driver_Name,Mobile_No,Active_InActive,Auth_Code from FI_Driver_Master where LOC_CODE=? order by Code", "Code",
            Function(X_Action As String, X_Row As DataRow, ByRef X_Result As String) XX_PrisaTroTrans().M_Proc_Save_FI_Driver_Master(X_Action, M_Company_Data.LOC_CODE.Trim, XX_Row_XML("FI_Driver_Master", X_Row, "LOC_CODE", M_Company_Data.LOC_CODE.Trim), M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result), M_Company_Data.LOC_CODE.Trim)
        XX_Show_Form(X_Grid)
    End Sub

    Private Sub Mnu_Staff_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Staff_Master.Click
        ' Same shape as the driver master, saved through its own PrisaTro routine.
        Dim X_Grid As New Frm_Master_Data_Grid("Staff Master", "select Code,Staff_Name,Mobile_No,Active_InActive,Auth_Code from FI_Staff_Master where LOC_CODE=? order by Code", "Code",
            Function(X_Action As String, X_Row As DataRow, ByRef X_Result As String) XX_PrisaTroTrans().M_Proc_Save_FI_Staff_Master(X_Action, M_Company_Data.LOC_CODE.Trim, XX_Row_XML("FI_Staff_Master", X_Row, "LOC_CODE", M_Company_Data.LOC_CODE.Trim), M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result), M_Company_Data.LOC_CODE.Trim)
        XX_Show_Form(X_Grid)
    End Sub

    Private Sub Mnu_Define_Payment_Method_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Define_Payment_Method.Click
        XX_Show_Form(New Frm_Payment_Method_Master(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim))
    End Sub

    Private Sub Mnu_Customer_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Customer_Master.Click
        XX_Show_Form(New Frm_Customer_Master(0, False, False, "Local", "ADD", False, "Customer"))
    End Sub

    ''' <summary>
    ''' Two menu items open the same supplier form.
    ''' </summary>
    Private Sub Mnu_Suplier_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Suplier_Master.Click, Mnu_Supplier_BO.Click
        XX_Show_Form(New FrmSupplierMast_BACKOFFICE(""))
    End Sub

    Private Sub Mnu_Card_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Card_Master.Click
        XX_Show_Form(New Frm_FI_Card_Type_Master(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim))
    End Sub

    ''' <summary>
    ''' Ends a cashier's login left open on a station (the cashier cannot check out there): the
    ''' open check-in picked from the list is checked out in the back-office user's name and the
    ''' kill is kept in FI_Kill_Cashier_Login_History.
    ''' </summary>
    Private Sub Mnu_Kill_Cashier_Login_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Kill_Cashier_Login.Click
        ' Only check-ins whose Cashier_OUT_Datetime is null are listed, each with the user's first
        ' name and the station name taken from their masters.
        Dim X_Str As String = "select a.Record_ID,a.User_ID,(select First_name from FI_USERMAST where User_ID=a.User_ID) as [User_Name],a.StationID"
        X_Str = X_Str & ",(select StationName from FI_StationMaster where StationID=a.StationID) as [Station_Name],a.Cashier_IN_Datetime,a.LOC_CODE"
        X_Str = X_Str & " from FI_Cashier_IN_OUT_Log a where a.Cashier_OUT_Datetime is null order by a.Record_ID"
        Dim X_Help As New Frm_Help("Cashier Login List", X_Str, Nothing, Nothing, Me, Nothing, "")
        X_Help.ShowDialog()
        ' If nothing was picked, the help form is disposed and the handler leaves.
        If X_Help.X_Selected = False Then
            X_Help.Dispose()
            Exit Sub
        End If
        ' The needed cells are copied into the dictionary before the help form is disposed,
        ' because fg1 goes away with it.
        Dim X_Login As New Dictionary(Of String, Object)
        For Each X_Col As String In New String() {"Record_ID", "User_ID", "User_Name", "StationID", "Station_Name", "LOC_CODE"}
            X_Login(X_Col) = X_Help.fg1(X_Help.fg1.Row, X_Help.fg1.Cols.IndexOf(X_Col))
        Next
        X_Help.Dispose()
        ' The user and station names in the question come from those copies.
        If XX_Ask("Are you sure to kill the login of cashier " & X_Login("User_Name") & " at station " & X_Login("Station_Name") & "......?") = False Then Exit Sub
        Dim X_Result As String = ""
        ' The check-out is saved for the picked station and the log row's location, but under the
        ' back-office user's M_User_ID. When it returns False, the error is shown and no history
        ' row is written.
        If XX_PrisaTroTrans().M_Proc_Save_FI_Cashier_IN_OUT_Log("OUT", M_User_ID, X_Login("StationID"), 0, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Login("LOC_CODE") & "", "", False, X_Result) = False Then
            XX_Message(X_Result)
            Exit Sub
        End If
        ' The history row pairs the picked login's IDs and names with this station, this user and
        ' the server's date-time. X_Result is reused, so a failed insert's text reaches the final
        ' message.
        ExecuteSQL_With_Parameters("insert into FI_Kill_Cashier_Login_History(Record_ID,User_ID,User_Name,StationID,Station_Name,Kill_By_Station_ID,Kill_By_Station_Name,Kill_By_User_ID,Kill_By_User_Name,Kill_DateTime,LOC_CODE) values(?,?,?,?,?,?,?,?,?,?,?)", X_Result,
            X_Login("Record_ID"), X_Login("User_ID"), X_Login("User_Name") & "", X_Login("StationID"), X_Login("Station_Name") & "", M_FI_StationMaster.StationID, M_FI_StationMaster.StationName, M_User_ID, M_User_First_Name, M_Proc_Get_Server_Date_Time(), X_Login("LOC_CODE") & "")
        ' An empty X_Result means both steps passed.
        XX_Message(IIf(X_Result.Trim = "", "Cashier Login Killed......!", X_Result))
    End Sub

    Private Sub Mnu_Register_PDA_License_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Register_PDA_License.Click
        XX_Show_Form(New Frm_Register_License)
    End Sub

    Private Sub Mnu_Export_Master_To_Define_Another_Language_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Export_Master_To_Define_Another_Language.Click
        ' A single VelriTia call followed by a fixed message.
        XX_Transactions().insert_other_lang_Menu_in_tbl_pr_menu_master_other_lng()
        XX_Message("Master names exported for the other languages.......!")
    End Sub

    Private Sub Mnu_Define_Mode_Master_Link_Price_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Define_Mode_Master_Link_Price.Click
        ' Rows are keyed on Mode_Code_Link and ordered by master mode, then Order_by.
        Dim X_Grid As New Frm_Master_Data_Grid("Define Other Provider Price", "select Mode_Code_Master,Mode_Code_Link,Mode_Name_Link,Mode_Name_Link_Oth,Status,Order_by from Mode_Master_Link order by Mode_Code_Master,Order_by", "Mode_Code_Link",
            Function(X_Action As String, X_Row As DataRow, ByRef X_Result As String) XX_PrisaTroTrans().M_Proc_Save_Mode_Master_Link(X_Action, XX_Row_XML("Mode_Master_Link", X_Row), M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result))
        XX_Show_Form(X_Grid)
    End Sub

#End Region

#Region "Transactions"

    Private Sub Mnu_Purchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Purchase.Click
        ' Blanks the global password before the form is built. It stays blank for every later form
        ' and PrisaTroTrans in this class that reads M_User_PassWord.
        M_User_PassWord = ""
        XX_Show_Form(New Frm_Purchase(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim))
    End Sub

    Private Sub Mnu_Purchase_Return_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Purchase_Return.Click
        ' Same blanking as the purchase item.
        M_User_PassWord = ""
        XX_Show_Form(New Frm_Purchase_Return(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim))
    End Sub

    Private Sub Mnu_Issue_Monthly_Coupon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Issue_Monthly_Coupon.Click
        ' Coupon rows are keyed on RecordID, filtered by the location placeholder, and get
        ' LOC_CODE as a fixed XML pair.
        Dim X_Str As String = "select RecordID,CustomerID,Food_Ref_no,Food_Name,Ref_Code,From_Dt,To_Dt,Amount,Rec_Amount,Disc_Amt,Bill_Amt_Without_Disc,Remarks,Cashier_Process_ID"
        X_Str = X_Str & " from FI_MONTHLY_OFFER_TRANS where loc_code=? order by RecordID"
        Dim X_Grid As New Frm_Master_Data_Grid("Issue Monthly Coupon", X_Str, "RecordID",
            Function(X_Action As String, X_Row As DataRow, ByRef X_Result As String) XX_PrisaTroTrans().M_Proc_Save_FI_MONTHLY_OFFER_TRANS(X_Action, M_Company_Data.LOC_CODE.Trim, XX_Row_XML("FI_MONTHLY_OFFER_TRANS", X_Row, "LOC_CODE", M_Company_Data.LOC_CODE.Trim), M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result, 0), M_Company_Data.LOC_CODE.Trim)
        XX_Show_Form(X_Grid)
    End Sub

    ''' <summary>
    ''' The message typed on the keyboard goes to the mobile of every active customer through the
    ''' SMS gateway of FI_SMS_COMMAND (M_Proc_Send_SMS keeps each one in FI_SMS_SENT_HISTORY).
    ''' </summary>
    Private Sub Mnu_Send_Bulk_SMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Send_Bulk_SMS.Click
        ' The keyboard form is shared. Its text is cleared before showing so earlier input does
        ' not appear, and cleared again after reading so this message is not left for the next
        ' use.
        M_Frm_Key_Board_INPUT.Text = "Bulk SMS Message"
        M_Frm_Key_Board_INPUT.Txt_input.Text = ""
        M_Frm_Key_Board_INPUT.ShowDialog()
        Dim X_SMS As String = M_Frm_Key_Board_INPUT.Txt_input.Text.Trim
        M_Frm_Key_Board_INPUT.Txt_input.Text = ""
        ' A blank or cancelled message sends nothing.
        If X_SMS = "" Then Exit Sub
        Dim X_Error As String = ""
        ' Selects active customers (Status 1) of caller types 0 and 1 whose number is not empty.
        Dim X_Ds As DataSet = GetDataSet("select CallerID from FI_Caller_Master where Status=1 and Caller_Type in(0,1) and CallerID<>''", X_Error, "", True)
        ' On any query error the handler leaves silently.
        If X_Error.Trim <> "" Then Exit Sub
        For Each X_Row As DataRow In X_Ds.Tables(0).Rows
            ' X_Error is overwritten by each send and not checked, so the loop goes on to the next
            ' number.
            M_Proc_Send_SMS(X_Row(0).ToString.Trim, X_SMS, M_User_ID, "Bulk SMS", X_Error)
        Next
        ' The count is the number of numbers selected, not of sends confirmed.
        XX_Message("SMS sent to Customers : " & X_Ds.Tables(0).Rows.Count)
    End Sub

    ''' <summary>
    ''' Posts again to the back office every settled bill of this location that has no
    ''' back-office invoice yet.
    ''' </summary>
    Private Sub Mnu_ReProcess_BackOffice_Invoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_ReProcess_BackOffice_Invoice.Click
        ' Delegates to the same upload routine as the main entry form.
        M_Frm_Main_Entry.XX_Upload_Sales_To_BackOffice()
    End Sub

    Private Sub Mnu_Extend_Package_Expiry_Date_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Extend_Package_Expiry_Date.Click
        ' The menu item's own text and "BackOffice" are passed to the form.
        XX_Show_Form(New Frm_Extend_Package_Expiry_Date(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, Mnu_Extend_Package_Expiry_Date.Text, "BackOffice"))
    End Sub

    ''' <summary>
    ''' The floors of the buildings (HI_Floor_Master); a new floor takes the next Floor_ID and
    ''' building 1 unless one is given.
    ''' </summary>
    Private Sub Mnu_Floor_Master_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Floor_Master.Click
        Dim X_Grid As New Frm_Master_Data_Grid("Floor Master", "select Floor_ID,Build_ID,Floor_Name from HI_Floor_Master order by Build_ID,Floor_ID", "Floor_ID",
            Function(X_Action As String, X_Row As DataRow, ByRef X_Result As String)
                ' A deleted row's current values cannot be read, so the key comes from its
                ' Original version. The floor name is not checked on delete.
                If X_Action = "DELETE" Then
                    ExecuteSQL_With_Parameters("delete from HI_Floor_Master where Floor_ID=?", X_Result, X_Row("Floor_ID", DataRowVersion.Original))
                ElseIf X_Row("Floor_Name").ToString.Trim = "" Then
                    X_Result = "Please enter Floor Name........!"
                ElseIf X_Action = "ADD" Then
                    ' Floor_ID is max+1 over the whole table, not per building: a max of 4 gives
                    ' 5, and an empty table gives coalesce 0 + 1 = 1. A blank or 0 building
                    ' becomes 1, and "3" stays 3.
                    ExecuteSQL_With_Parameters("insert into HI_Floor_Master(Build_ID,Floor_ID,Floor_Name) select ?,coalesce(max(Floor_ID),0)+1,? from HI_Floor_Master", X_Result, IIf(Val(X_Row("Build_ID") & "") = 0, 1, Val(X_Row("Build_ID") & "")), X_Row("Floor_Name").ToString.Trim)
                Else
                    ' Here Build_ID has no default, so a blank building is saved as 0. The row is
                    ' found by its current Floor_ID.
                    ExecuteSQL_With_Parameters("update HI_Floor_Master set Build_ID=?,Floor_Name=? where Floor_ID=?", X_Result, Val(X_Row("Build_ID") & ""), X_Row("Floor_Name").ToString.Trim, X_Row("Floor_ID"))
                End If
                ' Returns True exactly when no error text was set.
                Return X_Result = ""
            End Function)
        XX_Show_Form(X_Grid)
    End Sub

#End Region

#Region "Reports"

    Private Sub Mnu_Driver_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Driver_Summary.Click
        ' Report items write the click record with the report's title and then open the report
        ' form.
        M_Proc_Write_Report_Click_Record("Driver / Station Wise Summary")
        XX_Show_Form(New Frm_Sale_Driver_Summary(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID, M_SQL_User))
    End Sub

    Private Sub Mnu_Monthly_Coupon_Wise_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Monthly_Coupon_Wise_Report.Click
        M_Proc_Write_Report_Click_Record("Monthly Coupon Report")
        XX_Show_Form(New Rpt_Monthly_Coupon_Wise_Report(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID, M_SQL_User))
    End Sub

    Private Sub Mnu_Report_LogIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Report_LogIN.Click
        M_Proc_Write_Report_Click_Record("LogIN/CashDrawer/Reprint Set.Bill hisotry/SMS")
        XX_Show_Form(New Frm_Report_LogIN(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID, M_SQL_User, M_SQL_Password))
    End Sub

    Private Sub Mnu_Sale_Item_Anylysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Sale_Item_Anylysis.Click
        M_Proc_Write_Report_Click_Record("Sale Item Analysis")
        XX_Show_Form(New Frm_Sale_Item_Analysis(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID, XX_LanguageID, M_SQL_User))
    End Sub

    Private Sub Mnu_Generated_BO_Invoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Generated_BO_Invoice.Click
        M_Proc_Write_Report_Click_Record("Generated BackOffice invoice")
        XX_Show_Form(New Frm__Generated_BO_Invoice(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID, M_SQL_User, M_SQL_Password))
    End Sub

    Private Sub Mnu_Consumption_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Consumption_Details.Click
        M_Proc_Write_Report_Click_Record("Consumption Details")
        XX_Show_Form(New Frm_Consumption_Details(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim))
    End Sub

    Private Sub Mnu_Payment_Receipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Payment_Receipt.Click
        M_Proc_Write_Report_Click_Record("Payment/Receipt Report")
        XX_Show_Form(New Frm_Payment_Receipt_Report(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID))
    End Sub

    Private Sub Mnu_Check_IN_OUT_Logs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Check_IN_OUT_Logs.Click
        M_Proc_Write_Report_Click_Record("Check IN/OUT Logs")
        XX_Show_Form(New Frm_User_Check_IN_OUT_Logs(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID))
    End Sub

    Private Sub Mnu_Export_Sale_To_Tally_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Export_Sale_To_Tally.Click
        M_Proc_Write_Report_Click_Record("Export Sale to Tally")
        XX_Show_Form(New Frm_Export_Sale_To_Tally(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID, XX_LanguageID))
    End Sub

    Private Sub Mnu_SMS_History_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_SMS_History.Click
        M_Proc_Write_Report_Click_Record("SMS History")
        XX_Show_Form(New Frm_Report_SMS_HISTORY(True, M_User_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_Company_Data.LOC_CODE.Trim, M_Date_Format, M_FI_StationMaster.StationID))
    End Sub

    Private Sub Mnu_Version_History_Detail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Version_History_Detail.Click
        ' Writes no click record; lists version rows newest first.
        XX_Show_Form(New Frm_Help("Version History Details", "select Record_ID,Ver_Date,Ver_Detail,Mode_Feature from Version_History order by Record_ID desc", Nothing, Nothing, Me, Nothing, ""))
    End Sub

#End Region

#Region "Utility"

    ''' <summary>
    ''' The items' opening stock taken into the item master again, then every closing stock
    ''' recalculated from the movements.
    ''' </summary>
    Private Sub Mnu_Refresh_Stock_Balance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Refresh_Stock_Balance.Click
        Dim X_Trans As VelriTia.Transactions = XX_Transactions()
        ' The opening stock is updated first, so the recalculation that follows starts from the
        ' refreshed opening values.
        X_Trans.Multi_Op_Stock_Update_To_Itmmast()
        X_Trans.Multi_ReCalcClosingStock("")
        XX_Message("Stock Balance refreshed.......!")
    End Sub

    Private Sub Mnu_Refresh_Menu_Group_Tree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Refresh_Menu_Group_Tree.Click
        Level_Text_Code_to_Level_Text_Name()
        XX_Message("Menu Group Tree refreshed.......!")
    End Sub

    Private Sub Mnu_Recalc_Invoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Recalc_Invoice.Click
        ' The same closing-stock recalculation as the stock refresh, without the opening-stock
        ' step.
        XX_Transactions().Multi_ReCalcClosingStock("")
        XX_Message("Recalculated.......!")
    End Sub

    Private Sub Mnu_Synchronization_Phone_Contact_to_GmailID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Synchronization_Phone_Contact_to_GmailID.Click, Mnu_Synchronize_Phone_Contact_History.Click
        ' Two menu items open the same form.
        XX_Show_Form(New Frm_Update_Gmail_ID_At_Evvotia)
    End Sub

    Private Sub Mnu_Online_Integration_With_Aggregator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Online_Integration_With_Aggregator.Click
        XX_Show_Form(New Frm_Aggregator_Registration)
    End Sub

    Private Sub Mnu_Procedures_Guide_Instruction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Procedures_Guide_Instruction.Click
        XX_Show_Form(New Frm_Guide_Instruction)
    End Sub

    Private Sub Mnu_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_About.Click
        XX_Show_Form(New FrmAbout)
    End Sub

#End Region

    ''' <summary>
    ''' One row of a master as the XML its save routine reads: a table X_Table with the row's
    ''' columns as text (an empty cell as "", so every column is in the XML) and the given fixed
    ''' values (name, value pairs, e.g. the location code). A deleted row gives its last values.
    ''' </summary>
    Private Function XX_Row_XML(ByVal X_Table As String, ByVal X_Row As DataRow, ByVal ParamArray X_Fixed() As Object) As String
        ' The DataSet is named DS, so the XML root is <DS>, holding one element named after
        ' X_Table.
        Dim X_DataSet As New DataSet("DS")
        Dim X_Data_Table As DataTable = X_DataSet.Tables.Add(X_Table)
        ' A deleted row throws if its current values are read, so Original is used for it.
        ' Otherwise Default applies: the proposed values while the row is being edited, else the
        ' current ones.
        Dim X_Version As DataRowVersion = IIf(X_Row.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Default)
        Dim X_New As New List(Of Object)
        For Each X_Col As DataColumn In X_Row.Table.Columns
            ' Columns.Add with only a name creates a string column. Each value is passed through
            ' ToString.Trim, so a DBNull cell becomes "".
            X_Data_Table.Columns.Add(X_Col.ColumnName)
            X_New.Add(X_Row(X_Col, X_Version).ToString.Trim)
        Next
        ' X_Fixed is read in name, value pairs, so it must hold an even count. Each name must
        ' differ from the row's own columns, because Columns.Add throws on a duplicate name.
        For I As Integer = 0 To X_Fixed.Length - 1 Step 2
            X_Data_Table.Columns.Add(X_Fixed(I))
            X_New.Add(X_Fixed(I + 1))
        Next
        ' The table gets exactly one row: the grid row's values followed by the fixed values.
        X_Data_Table.Rows.Add(X_New.ToArray)
        ' For example, ("FI_Driver_Master", row, "LOC_CODE", "01") gives
        ' <DS><FI_Driver_Master><Code>…</Code>…<LOC_CODE>01</LOC_CODE></FI_Driver_Master></DS>.
        Return X_DataSet.GetXml
    End Function

End Class
