Partial Public Class Frm_FI_Itmmast
    Inherits System.Windows.Forms.Form

#Region "Import_Data "
    ''' <summary>
    ''' Bulk-imports menu items. The user picks a location on a server install, then fills a sheet
    ''' built from the heading spec below, and each row is saved through the same path as a manual
    ''' entry. Failed codes are collected, shown to the user and copied to the clipboard.
    ''' </summary>
    Private Function Import_Items() As Boolean
        Dim X_Stadard_Heading_String As String
        ' Each heading is "NAME:type", and headings are separated by ";". Later code finds columns
        ' by exact heading text with Cols.IndexOf, so names such as "Drive Throgh" and "Handel
        ' Inventory" must stay identical here and in those lookups.
        X_Stadard_Heading_String = "ITEM CODE:C;DESCRIPTION:C;ITEM GORUP:C;UNIT:C;" & _
            "RATE:N;STATUS(Active/Inactive):C;ITEM CATEGORY:C;TYPE:C;ALLOW CHANGE RATE:C;" & _
            "Dine Price:N;Counter Price:N;Delivery Price:N;Corporate Price:N;Drive Throgh:N;" & _
            "Staff Price:N;" & _
             "Second Name:C;" & _
           "Service.P.Link:C;" & _
           "FOOD DEPT:C;" & _
           "Allow KOT Time:N;" & _
           "Making Service Time:N;" & _
           "Order By:N;" & _
           "Handel Inventory:C;Min.Stk:N;Max.Stk:N;" & _
           "Product:C"

        Dim X_Std_Text_In_Hidden_Row As String
        ' These are the sample rows. Fields are tab-separated and rows are CrLf-separated, and
        ' each row has 25 fields in the same order as the headings above.
        X_Std_Text_In_Hidden_Row = "Z00001" & vbTab & "Vegetarian Birayani" & vbTab & "BirayaniE" & vbTab & "PLT" & vbTab & "12.00" & vbTab & "Active" & vbTab & "Food" & vbTab & "BarCode" & vbTab & "No" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "اسم عربي" & vbTab & "No" & vbTab & "COMMON" & vbTab & "3" & vbTab & "0" & vbTab & "10" & vbTab & "0" & vbTab & "0" & vbTab & "0" & vbTab & "Single" & vbCrLf & _
            "Z00002" & vbTab & "Chicken Birayani" & vbTab & "BirayaniE" & vbTab & "PLT" & vbTab & "20.00" & vbTab & "Active" & vbTab & "Food" & vbTab & "BarCode" & vbTab & "No" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "اسم عربي" & vbTab & "No" & vbTab & "COMMON" & vbTab & "5" & vbTab & "0" & vbTab & "11" & vbTab & "1" & vbTab & "5" & vbTab & "15" & vbTab & "Single"

        Dim fm_Import As New Frm_Import_Standard_Form("Import Sheet for Restaurant Menu Items", X_Stadard_Heading_String, X_Std_Text_In_Hidden_Row)
        Dim X_SQL_Str As String = ""
        Dim X_Err_String As String = ""
        Dim X_ERR_int As String = ""

        Dim downloadedData As New DataSet()
        Dim X_Str_Msg As String = ""
        Dim X_Str_Err As String = ""


        Dim X_Ind As Integer = 0
        Dim X_ind_Allow_KOT_Time As Integer = 0
        Dim X_ind_Making_Service_Time As Integer = 0
        Dim X_ind_Order_By As Integer = 0

        Dim X_Str_Chk_HCPL As String = "0"
        Dim X_Min_Stk As Double = 0
        Dim X_Max_Stk As Double = 0
        Dim X_Product_Mode As String = ""

        ' These column positions are read from the import grid once, before it is shown, and
        ' reused for every row.
        X_Ind = fm_Import.fg1.Cols.IndexOf("FOOD DEPT")
        X_ind_Allow_KOT_Time = fm_Import.fg1.Cols.IndexOf("Allow KOT Time")
        X_ind_Making_Service_Time = fm_Import.fg1.Cols.IndexOf("Making Service Time")
        X_ind_Order_By = fm_Import.fg1.Cols.IndexOf("Order By")


        X_SQL_Str = "select MCB FROM fi_company_master"
        downloadedData = GetDataSet(X_SQL_Str, X_Err_String, "", True)
        ' Rows(0) throws if fi_company_master returns no row, so the table must hold at least one.
        M_Company_Data.MCB = downloadedData.Tables(0).Rows(0).Item(0).ToString.Trim


        Dim X_Show_Location As String = ""
        ' The location is chosen only on a "SERVER" install. Otherwise FG_Location keeps whatever
        ' flags it already has.
        If M_Company_Data.MCB = "SERVER" Then

            X_SQL_Str = "select loc_sname from fi_loc_master where  group_yn='N' order by loc_sname"
            downloadedData = GetDataSet(X_SQL_Str, X_Err_String, "", True)
            If X_Err_String.Trim = "" Then
                If downloadedData.Tables(0).Rows.Count > 0 Then
                    Dim X_List As New ArrayList
                    ' "***NA***" matches no location name, so picking it, or cancelling, sets
                    ' every location flag to "0".
                    X_List.Add("***NA***")
                    Dim fm As Frm_Selection_From_Combo
                    Dim X_Inc As Short
                    For X_Inc = 0 To downloadedData.Tables(0).Rows.Count - 1
                        X_List.Add(downloadedData.Tables(0).Rows(X_Inc).Item("loc_sname").ToString.Trim)
                    Next
                    fm = New Frm_Selection_From_Combo("Please Select Restaurant Location", X_List, "")
                    fm.ShowDialog()
                    X_Show_Location = fm.X_Return_Text
                    fm.Dispose()

                    ' Row 0 is the header. Column 2 holds the location name and column 1 its flag,
                    ' so exactly the matching row gets "1".
                    For I As Short = 1 To FG_Location.Rows.Count - 1
                        If CType(FG_Location.Item(I, 2), Object).ToString.Trim = X_Show_Location Then
                            FG_Location.Item(I, 1) = "1"
                        Else : FG_Location.Item(I, 1) = "0"
                        End If
                    Next
                End If
            End If
        End If

        ' The location flags are set before the sheet is shown and are not touched again while the
        ' rows are saved.
        fm_Import.ShowDialog()

        If fm_Import.X_Retutn_Value = True Then
            With fm_Import
                ' The whole sheet is checked before any row is saved, so one missing cell aborts
                ' the import with nothing saved.
                If Check_Import_Data(.fg1, X_Err_String) = False Then
                    MsgBox(X_Err_String, MsgBoxStyle.Information, M_MsgBox_Title)
                    Exit Function
                End If
                For I As Short = 1 To .fg1.Rows.Count - 1
                    ' The first row with an empty description ends the import, and any rows below
                    ' it are ignored.
                    If M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 1).ToString.Trim = "" Then
                        Exit For
                    End If
                    XX_Import_Data = True
                    TXT_ID.Text = M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 0).ToString.Trim
                    TXT_ITEM_DESC.Text = M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 1).ToString.Trim
                    M_Proc_Combo_Selected_Value_Against_Text(CBO_GRP_MASTER, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 2).ToString.Trim)
                    TXT_UNIT.Text = M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 3).ToString.Trim
                    ' An empty cell becomes 0. Non-numeric text makes CType throw, and a value
                    ' outside the control's Minimum/Maximum makes NumericUpDown.Value throw.
                    ' Either one stops the loop, and rows already saved stay saved.
                    Db_Rate.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 4).ToString = "", 0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 4).ToString).ToString.Trim, Decimal)

                    ' The price columns are found by heading text, not by position.
                    db_Dine_IN_Price.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Dine Price")).ToString = "",
                                                       0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Dine Price")).ToString).ToString.Trim, Decimal)


                    DB_Counter_Price.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Counter Price")).ToString = "",
                                                       0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Counter Price")).ToString).ToString.Trim, Decimal)

                    DB_Delivery_Price.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Delivery Price")).ToString = "",
                                                        0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Delivery Price")).ToString).ToString.Trim, Decimal)

                    DB_Corporate_Sale_Price.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Corporate Price")).ToString = "",
                                                             0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Corporate Price")).ToString).ToString.Trim, Decimal)

                    DB_Drive_Through_Price.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Drive Throgh")).ToString = "",
                                                             0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Drive Throgh")).ToString).ToString.Trim, Decimal)

                    DB_Staff_Price.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Staff Price")).ToString = "",
                                                      0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Staff Price")).ToString).ToString.Trim, Decimal)

                    ' An empty Service.P.Link cell defaults to "No".
                    Cbo_Service_Provider_Require.Text = IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Service.P.Link")).ToString = "",
                                                          "No", M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Service.P.Link")).ToString).ToString.Trim

                    TXT_ITEM_DESC_SL.Text = IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Second Name")).ToString = "",
                                                           "", M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Second Name")).ToString).ToString.Trim

                    M_Proc_Combo_Selected_Value_Against_Text(Cbo_Food_Dept, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_Ind).ToString.Trim)

                    db_Allow_KOT_Void_Time.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Allow_KOT_Time).ToString = "",
                                                            0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Allow_KOT_Time).ToString).ToString.Trim, Decimal)

                    Db_Make_Time.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Making_Service_Time).ToString = "",
                                                            0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Making_Service_Time).ToString).ToString.Trim, Decimal)

                    Db_Order_By.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Order_By).ToString = "",
                                                            0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Order_By).ToString).ToString.Trim, Decimal)

                    M_Proc_Combo_Selected_Value_Against_Text(Cbo_ACTIVE_INACTIVE, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 5).ToString.Trim)
                    ' Item category is matched by displayed text, unlike the value-based combos
                    ' around it.
                    M_Proc_Combo_Selected_Text(Cbo_Item_Category, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 6).ToString.Trim)

                    M_Proc_Combo_Selected_Value_Against_Text(cbo_BAR_CODE_NON_BAR_CODE, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 7).ToString.Trim)

                    M_Proc_Combo_Selected_Value_Against_Text(cbo_change_rate_allow, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 8).ToString.Trim)

                    X_Str_Msg = ""
                    ' Only the exact text "1" turns inventory handling on. Any other value,
                    ' including an empty cell, turns it off and zeroes both stock levels.
                    X_Str_Chk_HCPL = IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Handel Inventory")).ToString = "", "0",
                                     M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Handel Inventory")).ToString).ToString.Trim
                    ' The stock levels are parsed before the inventory flag is checked.
                    ' Non-numeric text here throws even when inventory handling is off.
                    X_Min_Stk = CDbl(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Min.Stk")).ToString = "", "0",
                                     M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Min.Stk")).ToString).ToString.Trim)
                    X_Max_Stk = CDbl(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Max.Stk")).ToString = "", "0",
                                     M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Max.Stk")).ToString).ToString.Trim)
                    If X_Str_Chk_HCPL = "1" Then
                        Chk_Handle_Inventory.Checked = True
                    Else
                        Chk_Handle_Inventory.Checked = False
                        X_Min_Stk = 0
                        X_Max_Stk = 0
                    End If
                    db_MIN_STK_LEVEL.Value = X_Min_Stk
                    db_MAX_STK_LEVEL.Value = X_Max_Stk

                    ' CUInt throws an OverflowException on -1, so the sheet must have a "Product"
                    ' column.
                    X_Product_Mode = M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), CInt(CUInt(.fg1.Cols.IndexOf("Product").ToString))).ToString.Trim
                    ' Only these four modes are applied. Any other value leaves Cbo_Product_Mode
                    ' with its current text.
                    If X_Product_Mode = "Single" Or _
                        X_Product_Mode = "Combo" Or _
                        X_Product_Mode = "Combo2" Or _
                        X_Product_Mode = "Modifier" Then
                        Cbo_Product_Mode.Text = X_Product_Mode
                    End If
                    ' Import mode suppresses the per-item message box. A failure records the item
                    ' code and the message returned by Save_Data, and the loop moves on to the
                    ' next row.
                    If Save_Data(X_Str_Msg, True) = False Then
                        X_Str_Err = X_Str_Err & vbCrLf & "Code : " & TXT_ID.Text.Trim & vbTab & "Error : " & X_Str_Msg
                    End If

                    ' The form is repainted after each row so the user can watch the values
                    ' change.
                    Refresh()
                Next

                ' The error list is copied to the clipboard before it is shown. The success
                ' message below still appears when some rows failed.
                If X_Str_Err.Trim <> "" Then
                    Clipboard.SetText(X_Str_Err.Trim, TextDataFormat.Text)
                    MsgBox("Error : " & vbCrLf & X_Str_Err & vbCrLf & " Already copied in clip board", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Dim fm As New MsgBoxThinkSoft(M_MsgBox_Title, "Please open notepad and Press Ctrl+V to see error in detail", "", True)
                    fm.ShowDialog()
                    fm.Dispose()
                End If
                MsgBox("Successfully Import data.......!", MsgBoxStyle.Information, M_MsgBox_Heading)
                XX_Import_Data = False
                ' Setting the row count to 1 and then to 5000 drops every data row but keeps the
                ' header, so the next import starts from a blank sheet.
                .fg1.Rows.Count = 1
                .fg1.Rows.Count = 5000
            End With
        Else
            fm_Import.fg1.Rows.Count = 1 : fm_Import.fg1.Rows.Count = 5000
        End If
    End Function
    Private Function Import_Items_AND_Location() As Boolean

    End Function
    ''' <summary>
    ''' Returns False and fills X_Result with one line per empty required cell. Row numbers are grid
    ''' rows, where 1 is the first data row.
    ''' </summary>
    Private Function Check_Import_Data(ByVal fg1 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef X_Result As String) As Boolean
        Dim X_Ind As Integer = fg1.Cols.IndexOf("FOOD DEPT")
        Dim X_ind_Allow_KOT_Time As Integer = fg1.Cols.IndexOf("Allow KOT Time")
        Dim X_ind_Making_Service_Time As Integer = 0
        Dim X_ind_Order_By As Integer = 0

        Dim X_Str_Msg As String = ""
        Dim X_Valid As Boolean = True
        Dim X_Str_Chk_HCPL As String = ""

        For X_Row As Short = 1 To fg1.Rows.Count - 1
            ' Checking stops at the first row whose description cell is Nothing. A cell holding
            ' blank text does not stop it here.
            If fg1.Item(X_Row, 1) Is Nothing Then
                Exit For
            End If
            ' The loop starts at column 2 and the case covers 1 to 4, so only columns 2, 3 and 4
            ' are checked. In the heading spec these are item group, unit and rate.
            For X_Col As Short = 2 To fg1.Cols.Count - 1
                Select Case X_Col
                    Case 1 To 4
                        If M_Proc_C1_Get_data_From_Cell(fg1.Rows(X_Row), X_Col) = "" Then
                            X_Str_Msg = X_Str_Msg & vbCrLf & "Please enter Data at Row : " & X_Row.ToString.Trim & " Col : " & X_Col.ToString.Trim
                            X_Valid = False
                        End If
                End Select
            Next
        Next

        X_Result = X_Str_Msg
        Return X_Valid
    End Function
#End Region

    ''' <summary>
    ''' Checks the form with Check_Data, serializes the form values to XML and saves them under the
    ''' action held in LBL_ACTION.Tag. Returns False if the check or the transaction fails, with the
    ''' message in X_Result.
    ''' </summary>
    Private Function Save_Data(ByRef X_Result As String, ByVal X_Import_Mode_True_False As Boolean) As Boolean
        If Check_Data(X_Result, CStr(LBL_ACTION.Tag)) Then
            Dim X_XML_String As String
            Dim X_DataSet As New DataSet("FIITMMAST")
            Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
            X_DataSet = Create_DataSet_For_Saving_Data()
            X_XML_String = M_Proc_DataTable_XML(X_DataSet)
            If X_Trans.M_Proc_Transaction_FI_Itmmast(X_XML_String, CStr(LBL_ACTION.Tag), X_Result, XX_POS_Local) = False Then
                Return False
            Else
                ' In import mode the caller collects the messages instead of showing them one by
                ' one.
                If X_Import_Mode_True_False = False Then
                    MsgBox(X_Result, MsgBoxStyle.Information)
                End If
                ' The form is cleared only after a successful save. After a failure the row's
                ' values stay on the form until the next row overwrites them.
                Clear_Objects()
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' The action must be ADD, MODIFY or DELETE; to add or modify, the item needs a name, a unit
    ''' and a group.
    ''' </summary>
    Private Function Check_Data(ByRef X_Result As String, ByVal X_Action As String) As Boolean
        X_Result = ""
        If X_Action <> "ADD" And X_Action <> "MODIFY" And X_Action <> "DELETE" Then
            X_Result = "Please select Add / Modify / Delete.......!"
        ElseIf X_Action <> "DELETE" Then
            If TXT_ITEM_DESC.Text.Trim = "" Then X_Result = X_Result & "Please enter Description.......!" & vbCrLf
            If TXT_UNIT.Text.Trim = "" Then X_Result = X_Result & "Please enter Unit.......!" & vbCrLf
            If (CBO_GRP_MASTER.SelectedValue & "").Trim = "" Then X_Result = X_Result & "Please select Group.......!" & vbCrLf
        End If
        Return X_Result = ""
    End Function

    ''' <summary>
    ''' The form's values as M_Proc_Transaction_FI_Itmmast reads them: table FI_ITMMAST (one row),
    ''' FI_ITMMAST_LOCATION (a row per location of FG_Location, column 1 the tick, column 2 the
    ''' location) and FI_ITMMAST_LINK_IXBEVO_ITMMAST (the stock items linked in the recipe grid).
    ''' </summary>
    Private Function Create_DataSet_For_Saving_Data() As DataSet
        Dim X_DataSet As New DataSet("FIITMMAST")
        Dim X_Item As DataTable = X_DataSet.Tables.Add("FI_ITMMAST")
        Dim X_Values As New Dictionary(Of String, Object) From {
            {"ITEM_CD", TXT_ID.Text.Trim}, {"ITEMID", DB_ItemID.Value}, {"ITEM_DESC", TXT_ITEM_DESC.Text.Trim}, {"UNIT", TXT_UNIT.Text.Trim},
            {"SALE_PRICE", Db_Rate.Value}, {"USER_NAME", XX_IXBEVO_User_Name}, {"ACTIVE_INACTIVE", Cbo_ACTIVE_INACTIVE.SelectedValue & ""},
            {"TYPE_OF_ITEM", Cbo_Item_Category.Text.Trim}, {"BAR_CODE_NON_BAR_CODE", cbo_BAR_CODE_NON_BAR_CODE.SelectedValue & ""},
            {"ALLOW_CHANGE_RATE", cbo_change_rate_allow.SelectedValue & ""}, {"GRP_CD", CBO_GRP_MASTER.SelectedValue & ""}, {"GRP_SNAME", CBO_GRP_MASTER.Text.Trim},
            {"MAKE_TIME", Db_Make_Time.Value}, {"SERVICE_PROVIDER_REQUIRE", Cbo_Service_Provider_Require.Text.Trim},
            {"Dine_IN_Price", db_Dine_IN_Price.Value}, {"Drive_Through_Price", DB_Drive_Through_Price.Value}, {"Counter_Price", DB_Counter_Price.Value},
            {"Delivery_Price", DB_Delivery_Price.Value}, {"Corporate_Price", DB_Corporate_Sale_Price.Value}, {"Staff_Price", DB_Staff_Price.Value},
            {"Product_Mode", Cbo_Product_Mode.Text.Trim}, {"ITEM_DESC_SL", TXT_ITEM_DESC_SL.Text.Trim}, {"ITEM_DESC_KOT", TXT_ITEM_DESC_KOT.Text.Trim},
            {"Order_By", Db_Order_By.Value}, {"BarCode", Txt_BarCode.Text.Trim}, {"Single_Inventory_Item", Cbo_Single_Inventory_Item.Text.Trim},
            {"item_cost", db_Item_Cost.Value}, {"IMEI_Req", Cbo_IMEI_Req.Text.Trim}, {"Change_Name_Allow", Cbo_Change_Name_Allow.Text.Trim},
            {"KOT_Display_At_Station_ID", Val(Cbo_KOT_Display_At_Station_ID.Text)}, {"Ingredients", Txt_Ingredients.Text.Trim},
            {"Food_Dept_Name", Cbo_Food_Dept.Text.Trim}, {"Allow_KOT_Void_Time", db_Allow_KOT_Void_Time.Value},
            {"TAX1", db_TAX1.Value}, {"TAX2", db_TAX2.Value}, {"TAX_Price_Mode", Cbo_TAX_Price_Mode.Text.Trim}, {"MC_PER", db_MC_PER.Value}, {"SC_PER", db_SC_PER.Value},
            {"Max_Allow_Discount_Per", Db_Max_Allow_Discount_Per.Value}, {"Veg_Non_Veg", Cbo_Veg_Non_Veg.Text.Trim},
            {"Handle_Inventory", IIf(Chk_Handle_Inventory.Checked, "1", "0")}, {"MIN_STK_LEVEL", db_MIN_STK_LEVEL.Value}, {"MAX_STK_LEVEL", db_MAX_STK_LEVEL.Value}}
        For Each X_Pair In X_Values
            X_Item.Columns.Add(X_Pair.Key)
        Next
        X_Item.Rows.Add(X_Values.Values.ToArray)

        Dim X_Location As DataTable = X_DataSet.Tables.Add("FI_ITMMAST_LOCATION")
        For Each X_Column As String In {"SELECTED", "LOC_CODE", "ITEM_CD", "SALE_PRICE", "Dine_IN_Price", "Counter_Price", "Delivery_Price", "Corporate_Price", "Drive_Through_Price", "Staff_Price", "ACTIVE_INACTIVE"}
            X_Location.Columns.Add(X_Column)
        Next
        For I As Integer = 1 To FG_Location.Rows.Count - 1
            X_Location.Rows.Add(IIf(FG_Location(I, 1) & "" = "1" Or FG_Location(I, 1) & "" = "True", "1", "0"), FG_Location(I, 2) & "", TXT_ID.Text.Trim, Db_Rate.Value,
                                db_Dine_IN_Price.Value, DB_Counter_Price.Value, DB_Delivery_Price.Value, DB_Corporate_Sale_Price.Value, DB_Drive_Through_Price.Value, DB_Staff_Price.Value, "1")
        Next

        Dim X_Link As DataTable = X_DataSet.Tables.Add("FI_ITMMAST_LINK_IXBEVO_ITMMAST")
        For Each X_Column As String In {"ITEM_CD", "IXBEVO_ITEM_CD", "CONVERSION_FACTOR", "Deduct_BOM_Y_N"}
            X_Link.Columns.Add(X_Column)
        Next
        With fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST
            For I As Integer = 1 To .Rows.Count - 1
                If .Cols.IndexOf("IXBEVO_ITEM_CD") > 0 AndAlso (.Item(I, .Cols.IndexOf("IXBEVO_ITEM_CD")) & "").Trim <> "" Then
                    X_Link.Rows.Add(TXT_ID.Text.Trim, .Item(I, .Cols.IndexOf("IXBEVO_ITEM_CD")) & "", Val(.Item(I, .Cols.IndexOf("CONVERSION_FACTOR")) & ""), .Item(I, .Cols.IndexOf("Deduct_BOM_Y_N")) & "")
                End If
            Next
        End With
        Return X_DataSet
    End Function

    ''' <summary>
    ''' Empties the entry fields for the next item.
    ''' </summary>
    Private Sub Clear_Objects()
        For Each X_Text As Control In New Control() {TXT_ID, TXT_ITEM_DESC, TXT_UNIT, TXT_ITEM_DESC_SL, TXT_ITEM_DESC_KOT, Txt_BarCode, Txt_Ingredients}
            X_Text.Text = ""
        Next
        For Each X_Number As NumericUpDown In New NumericUpDown() {DB_ItemID, Db_Rate, db_Dine_IN_Price, DB_Counter_Price, DB_Delivery_Price, DB_Corporate_Sale_Price, DB_Drive_Through_Price, DB_Staff_Price,
                                                                   Db_Make_Time, Db_Order_By, db_Item_Cost, db_Allow_KOT_Void_Time, db_MIN_STK_LEVEL, db_MAX_STK_LEVEL}
            X_Number.Value = X_Number.Minimum
        Next
        Chk_Handle_Inventory.Checked = False
    End Sub

End Class
