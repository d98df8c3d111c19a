' Manages the restaurant menu-item master on this form. The toolbar puts the form into ADD,
' MODIFY, DELETE or VIEW through Set_Action, and Fill_Item_Data loads an existing item with its
' location and recipe grids. Save_Data checks the fields with Check_Data, packs them with
' Create_DataSet_For_Saving_Data into XML and hands that to the PrisaTroTrans transaction.
' Import_Items runs the same path once per sheet row: it fills the form controls from the row and
' calls Save_Data, so sheet rows and typed items are checked and saved by the same code.
' LBL_ACTION.Tag holds the current action and is read by saving, checking and several buttons,
' while X_First_Load_KI is raised whenever fields are filled in code so that the kitchen combo
' does not write to the database. Smaller handlers import tax rates and second-language names
' straight into FI_ITMMAST, add food departments, kitchen printers and modifiers, and open related
' forms.
Partial Public Class Frm_FI_Itmmast
    Inherits System.Windows.Forms.Form

#Region "Import_Data "
    ''' <summary>
    ''' Builds an import sheet from a heading spec and two sample rows, lets the user fill it, and
    ''' checks the whole grid with Check_Import_Data. Only if every row passes is each row pushed
    ''' through the form controls and Save_Data as a new item. A failing row does not stop the loop:
    ''' its code and message are gathered into one error list, which is shown at the end.
    ''' </summary>
    Private Function Import_Items() As Boolean
        Dim X_Stadard_Heading_String As String
        ' Heading spec for the import grid: entries are separated by ';', and each is a column
        ' caption followed by ':C' or ':N' for Frm_Import_Standard_Form. The IndexOf lookups below
        ' pass these same captions, spelling included, so a caption renamed here must be renamed
        ' there too. The 25 captions must also stay in step with the 25 tab-separated fields of
        ' each sample row.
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
        ' Two sample rows, with fields split by vbTab and rows by vbCrLf, one field per caption in
        ' the same order. The second row shows inventory handling switched on: Handel Inventory 1,
        ' Min.Stk 5, Max.Stk 15.
        X_Std_Text_In_Hidden_Row = "Z00001" & vbTab & "Vegetarian Birayani" & vbTab & "BirayaniE" & vbTab & "PLT" & vbTab & "12.00" & vbTab & "Active" & vbTab & "Food" & vbTab & "BarCode" & vbTab & "No" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "اسم عربي" & vbTab & "No" & vbTab & "COMMON" & vbTab & "3" & vbTab & "0" & vbTab & "10" & vbTab & "0" & vbTab & "0" & vbTab & "0" & vbTab & "Single" & vbCrLf & _
            "Z00002" & vbTab & "Chicken Birayani" & vbTab & "BirayaniE" & vbTab & "PLT" & vbTab & "20.00" & vbTab & "Active" & vbTab & "Food" & vbTab & "BarCode" & vbTab & "No" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "اسم عربي" & vbTab & "No" & vbTab & "COMMON" & vbTab & "5" & vbTab & "0" & vbTab & "11" & vbTab & "1" & vbTab & "5" & vbTab & "15" & vbTab & "Single"

        ' The import form's fg1 grid is read both before ShowDialog (column lookups, sheet check)
        ' and after it (the rows).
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

        ' These four columns are found by caption once, before the dialog opens. The first nine
        ' columns (code through allow change rate) are read by fixed position instead.
        X_Ind = fm_Import.fg1.Cols.IndexOf("FOOD DEPT")
        X_ind_Allow_KOT_Time = fm_Import.fg1.Cols.IndexOf("Allow KOT Time")
        X_ind_Making_Service_Time = fm_Import.fg1.Cols.IndexOf("Making Service Time")
        X_ind_Order_By = fm_Import.fg1.Cols.IndexOf("Order By")


        ' The MCB value of the first company row decides whether a location is asked for. A query
        ' error ends the import before the sheet is ever shown.
        X_SQL_Str = "select MCB FROM fi_company_master"
        downloadedData = GetDataSet(X_SQL_Str, X_Err_String, "", True)
        If X_Err_String.Trim <> "" Then
            MsgBox(X_Err_String, MsgBoxStyle.Information, M_MsgBox_Title)
            fm_Import.Dispose()
            Exit Function
        End If
        ' The mode is kept in the shared M_Company_Data.
        M_Company_Data.MCB = downloadedData.Tables(0).Rows(0).Item(0).ToString.Trim


        Dim X_Show_Location As String = ""
        ' Only in SERVER mode is the user asked which location the imported items belong to.
        If M_Company_Data.MCB = "SERVER" Then

            X_SQL_Str = "select loc_sname from fi_loc_master where  group_yn='N' order by loc_sname"
            downloadedData = GetDataSet(X_SQL_Str, X_Err_String, "", True)
            If X_Err_String.Trim = "" Then
                If downloadedData.Tables(0).Rows.Count > 0 Then
                    Dim X_List As New ArrayList
                    ' ***NA*** heads the list. Unless a location carries that short name, picking
                    ' it unticks every row of FG_Location in the loop below.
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

                    ' Column 1 of FG_Location holds the tick and column 2 the location's short
                    ' name, following the Check, Location, loc_code order of Fill_Locations. Rows
                    ' whose name equals the choice are ticked and all others unticked.
                    ' Clear_Objects never touches this grid, so the same ticks go with every
                    ' imported row into FI_ITMMAST_LOCATION.
                    For I As Short = 1 To FG_Location.Rows.Count - 1
                        If CType(FG_Location.Item(I, 2), Object).ToString.Trim = X_Show_Location Then
                            FG_Location.Item(I, 1) = "1"
                        Else : FG_Location.Item(I, 1) = "0"
                        End If
                    Next
                End If
            End If
        End If

        ' The rows are processed only when X_Retutn_Value comes back True.
        fm_Import.ShowDialog()

        If fm_Import.X_Retutn_Value = True Then
            With fm_Import
                ' The whole grid is checked first, so one empty required cell anywhere cancels the
                ' import before any row is saved.
                If Check_Import_Data(.fg1, X_Err_String) = False Then
                    MsgBox(X_Err_String, MsgBoxStyle.Information, M_MsgBox_Title)
                    fm_Import.Dispose()
                    Exit Function
                End If
                ' Data starts at row 1. The loop ends at the first row with an empty description,
                ' so the unused rows of the 5000-row grid are never read.
                For I As Short = 1 To .fg1.Rows.Count - 1
                    If M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 1).ToString.Trim = "" Then
                        Exit For
                    End If
                    ' Fields with no sheet column are not set from the row. These are the tax
                    ' rates, charges, discount, tax mode, kitchen, KOT name, bar code text and
                    ' ingredients. A successful save empties the text and number fields in
                    ' Clear_Objects, but not the tax, charge and discount numbers, and every combo
                    ' keeps its selection. Those values therefore carry from one row to the next.
                    Try
                    ' Raised for each row and lowered only after the whole loop.
                    XX_Import_Data = True
                    ' Fields 0 to 4 (code, description, group, unit, rate) are read by position,
                    ' and 5 to 8 further down. An empty code is accepted, because Check_Data only
                    ' looks for a duplicate when a code is given.
                    TXT_ID.Text = M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 0).ToString.Trim
                    TXT_ITEM_DESC.Text = M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 1).ToString.Trim
                    ' The group is set from its text in the sheet. Check_Data later rejects the
                    ' row if the combo ends up with no selected value.
                    M_Proc_Combo_Selected_Value_Against_Text(CBO_GRP_MASTER, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 2).ToString.Trim)
                    TXT_UNIT.Text = M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 3).ToString.Trim
                    ' An empty cell becomes 0. Non-numeric text makes CType throw, and a value
                    ' outside the control's Minimum/Maximum makes NumericUpDown.Value throw.
                    ' Either one skips the row, and its code and message are added to the error list.
                    Db_Rate.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 4).ToString = "", 0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 4).ToString).ToString.Trim, Decimal)

                    ' The price columns are found by caption, unlike the rate at position 4, and
                    ' each is converted the same way as the rate.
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

                    ' A blank Service.P.Link cell means No. Any other text is put into the combo's
                    ' Text unchanged.
                    Cbo_Service_Provider_Require.Text = IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Service.P.Link")).ToString = "",
                                                          "No", M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Service.P.Link")).ToString).ToString.Trim

                    TXT_ITEM_DESC_SL.Text = IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Second Name")).ToString = "",
                                                           "", M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Second Name")).ToString).ToString.Trim

                    ' FOOD DEPT uses the index looked up before the dialog, as do the three time
                    ' and order columns that follow.
                    M_Proc_Combo_Selected_Value_Against_Text(Cbo_Food_Dept, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_Ind).ToString.Trim)

                    ' Allow KOT Time fills the void-time field, Making Service Time the make time
                    ' and Order By the sort order, each with a blank read as 0.
                    db_Allow_KOT_Void_Time.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Allow_KOT_Time).ToString = "",
                                                            0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Allow_KOT_Time).ToString).ToString.Trim, Decimal)

                    Db_Make_Time.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Making_Service_Time).ToString = "",
                                                            0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Making_Service_Time).ToString).ToString.Trim, Decimal)

                    Db_Order_By.Value = CType(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Order_By).ToString = "",
                                                            0, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), X_ind_Order_By).ToString).ToString.Trim, Decimal)

                    ' Positions 5 to 8 are status, category, bar-code type and allow change rate.
                    ' Status is given as the text the combo shows, Active or InActive.
                    M_Proc_Combo_Selected_Value_Against_Text(Cbo_ACTIVE_INACTIVE, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 5).ToString.Trim)
                    M_Proc_Combo_Selected_Text(Cbo_Item_Category, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 6).ToString.Trim)

                    M_Proc_Combo_Selected_Value_Against_Text(cbo_BAR_CODE_NON_BAR_CODE, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 7).ToString.Trim)

                    M_Proc_Combo_Selected_Value_Against_Text(cbo_change_rate_allow, M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), 8).ToString.Trim)

                    ' Reset for each row, so a message left by an earlier row cannot be reported
                    ' under this one.
                    X_Str_Msg = ""
                    ' A blank Handel Inventory cell counts as '0'. Only the exact text '1' turns
                    ' inventory handling on.
                    X_Str_Chk_HCPL = IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Handel Inventory")).ToString = "", "0",
                                     M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Handel Inventory")).ToString).ToString.Trim
                    ' Both stock levels are parsed before the inventory check. A non-numeric
                    ' Min.Stk or Max.Stk therefore fails the row even when inventory handling is
                    ' off.
                    X_Min_Stk = CDbl(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Min.Stk")).ToString = "", "0",
                                     M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Min.Stk")).ToString).ToString.Trim)
                    X_Max_Stk = CDbl(IIf(M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Max.Stk")).ToString = "", "0",
                                     M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), .fg1.Cols.IndexOf("Max.Stk")).ToString).ToString.Trim)
                    ' With handling off the levels are forced to 0, so a row with Handel Inventory
                    ' 0 and Min.Stk 5 saves a minimum of 0. The second sample row (1, 5, 15) keeps
                    ' 5 and 15.
                    If X_Str_Chk_HCPL = "1" Then
                        Chk_Handle_Inventory.Checked = True
                    Else
                        Chk_Handle_Inventory.Checked = False
                        X_Min_Stk = 0
                        X_Max_Stk = 0
                    End If
                    db_MIN_STK_LEVEL.Value = X_Min_Stk
                    db_MAX_STK_LEVEL.Value = X_Max_Stk

                    ' A sheet without a Product column gives IndexOf -1, which CUInt rejects with
                    ' an exception. The row then goes to the error list through the Catch.
                    X_Product_Mode = M_Proc_C1_Get_data_From_Cell(.fg1.Rows(I), CInt(CUInt(.fg1.Cols.IndexOf("Product").ToString))).ToString.Trim
                    ' Only the four modes the combo lists are taken. Any other text leaves
                    ' Cbo_Product_Mode as it was, and Clear_Objects does not reset that combo. The
                    ' row then gets the previous row's mode, or Single if no earlier row set one.
                    If X_Product_Mode = "Single" Or _
                        X_Product_Mode = "Combo" Or _
                        X_Product_Mode = "Combo2" Or _
                        X_Product_Mode = "Modifier" Then
                        Cbo_Product_Mode.Text = X_Product_Mode
                    End If
                    ' In import mode Save_Data shows no success box, and after a successful save
                    ' it clears the fields for the next row. Because the action is ADD, a code
                    ' already in FI_ITMMAST fails here with Check_Data's message. Example line:
                    ' "Code : Z00001<tab>Error : Item Code : Z00001 already given......!".
                    If Save_Data(X_Str_Msg, True) = False Then
                        X_Str_Err = X_Str_Err & vbCrLf & "Code : " & TXT_ID.Text.Trim & vbTab & "Error : " & X_Str_Msg
                    End If
                    Catch ex As Exception
                        ' Conversion and range exceptions from any field land here. TXT_ID is set
                        ' first inside the Try, so the code named is normally this row's.
                        X_Str_Err = X_Str_Err & vbCrLf & "Code : " & TXT_ID.Text.Trim & vbTab & "Error : " & ex.Message
                    End Try

                    ' Repaints after each row, so the form shows the row just handled while the
                    ' import runs.
                    Refresh()
                Next

                ' The error list is copied to the clipboard before it is shown. The success
                ' message below appears only when no row failed.
                If X_Str_Err.Trim <> "" Then
                    Clipboard.SetText(X_Str_Err.Trim, TextDataFormat.Text)
                    MsgBox("Error : " & vbCrLf & X_Str_Err & vbCrLf & " Already copied in clip board", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Dim fm As New MsgBoxThinkSoft(M_MsgBox_Title, "Please open notepad and Press Ctrl+V to see error in detail", "", True)
                    fm.ShowDialog()
                    fm.Dispose()
                Else
                    MsgBox("Successfully Import data.......!", MsgBoxStyle.Information, M_MsgBox_Heading)
                End If
                ' Import mode ends here, and the form's action stays ADD.
                XX_Import_Data = False
                ' Dropping to one row removes every data row, and 5000 blank rows are then
                ' restored.
                .fg1.Rows.Count = 1
                .fg1.Rows.Count = 5000
            End With
        Else
            ' On cancel the sheet is emptied the same way.
            fm_Import.fg1.Rows.Count = 1 : fm_Import.fg1.Rows.Count = 5000
        End If
        fm_Import.Dispose()
    End Function
    Private Function Import_Items_AND_Location() As Boolean

    End Function
    ''' <summary>
    ''' Checks every filled row before anything is saved. A row counts as filled while its column 1
    ''' cell is not Nothing, and the first Nothing cell ends the scan. The column loop starts at 2
    ''' and the Case covers 1 to 4, so columns 2 to 4 (group, unit, rate) are the ones tested. Each
    ''' empty cell adds a line such as "Please enter Data at Row : 3 Col : 2". All lines are
    ''' returned together through X_Result, with True only when none was added.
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
            If fg1.Item(X_Row, 1) Is Nothing Then
                Exit For
            End If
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
    ''' Checks the form against the action in LBL_ACTION.Tag, then sends the form as XML to
    ''' M_Proc_Transaction_FI_Itmmast under that same action. X_Result carries either the validation
    ''' messages or the transaction's message. In import mode the success box is not shown, so a
    ''' sheet of many rows does not stop at a box for each row.
    ''' </summary>
    Private Function Save_Data(ByRef X_Result As String, ByVal X_Import_Mode_True_False As Boolean) As Boolean
        If Check_Data(X_Result, CStr(LBL_ACTION.Tag)) Then
            Dim X_XML_String As String
            Dim X_DataSet As New DataSet("FIITMMAST")
            ' A new transaction object is built for each save from the shared connection and user
            ' settings.
            Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
            X_DataSet = Create_DataSet_For_Saving_Data()
            ' The three tables become one XML string, and their table and column names are what
            ' the transaction reads.
            X_XML_String = M_Proc_DataTable_XML(X_DataSet)
            ' On a False from the transaction, Clear_Objects is not run, so the form keeps the
            ' entered values for correction.
            If X_Trans.M_Proc_Transaction_FI_Itmmast(X_XML_String, CStr(LBL_ACTION.Tag), X_Result, XX_POS_Local) = False Then
                Return False
            Else
                If X_Import_Mode_True_False = False Then
                    MsgBox(X_Result, MsgBoxStyle.Information)
                End If
                Clear_Objects()
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' The action must be ADD, MODIFY or DELETE; to add or modify, the item needs a name, a unit
    ''' and a group, and a new item's code must not be given yet.
    ''' </summary>
    Private Function Check_Data(ByRef X_Result As String, ByVal X_Action As String) As Boolean
        ' Messages accumulate, each ending with vbCrLf, so every missing field is reported at
        ' once. The check passes only when nothing was added.
        X_Result = ""
        ' An empty action (nothing chosen on the toolbar yet) and VIEW both fail here. DELETE
        ' skips the field checks.
        If X_Action <> "ADD" And X_Action <> "MODIFY" And X_Action <> "DELETE" Then
            X_Result = "Please select Add / Modify / Delete.......!"
        ElseIf X_Action <> "DELETE" Then
            If TXT_ITEM_DESC.Text.Trim = "" Then X_Result = X_Result & "Please enter Description.......!" & vbCrLf
            If TXT_UNIT.Text.Trim = "" Then X_Result = X_Result & "Please enter Unit.......!" & vbCrLf
            ' Appending "" turns a Nothing SelectedValue into an empty string before Trim.
            If (CBO_GRP_MASTER.SelectedValue & "").Trim = "" Then X_Result = X_Result & "Please select Group.......!" & vbCrLf
            ' AndAlso keeps the database lookup from running for MODIFY or for an empty code, so
            ' an empty code on ADD passes.
            If X_Action = "ADD" AndAlso TXT_ID.Text.Trim <> "" AndAlso Item_Code_Found(TXT_ID.Text) Then X_Result = X_Result & "Item Code : " & TXT_ID.Text.Trim & " already given......!" & vbCrLf
        End If
        Return X_Result = ""
    End Function

    ''' <summary>
    ''' The form's values as M_Proc_Transaction_FI_Itmmast reads them: table FI_ITMMAST (one row),
    ''' FI_ITMMAST_LOCATION (a row per location of FG_Location, column 1 the tick, the loc_code
    ''' column the location) and FI_ITMMAST_LINK_IXBEVO_ITMMAST (the stock items linked in the
    ''' recipe grid).
    ''' </summary>
    Private Function Create_DataSet_For_Saving_Data() As DataSet
        Dim X_DataSet As New DataSet("FIITMMAST")
        Dim X_Item As DataTable = X_DataSet.Tables.Add("FI_ITMMAST")
        ' Each key becomes a column of FI_ITMMAST. A Dictionary enumerates Keys and Values in the
        ' same order, so the single row added below lines up with the columns. Combo values joined
        ' with "" store a missing selection as an empty string.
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
            ' Columns are added without a type, which makes them String columns, so the numbers go
            ' in as text.
            X_Item.Columns.Add(X_Pair.Key)
        Next
        X_Item.Rows.Add(X_Values.Values.ToArray)

        Dim X_Location As DataTable = X_DataSet.Tables.Add("FI_ITMMAST_LOCATION")
        For Each X_Column As String In {"SELECTED", "LOC_CODE", "ITEM_CD", "SALE_PRICE", "Dine_IN_Price", "Counter_Price", "Delivery_Price", "Corporate_Price", "Drive_Through_Price", "Staff_Price", "ACTIVE_INACTIVE"}
            X_Location.Columns.Add(X_Column)
        Next
        ' There is one row per grid row, ticked or not, and SELECTED tells the transaction which
        ' ones apply. A tick cell of '1' or 'True' gives '1', and anything else gives '0'. Each
        ' location gets the item's own prices and ACTIVE_INACTIVE '1'.
        For I As Integer = 1 To FG_Location.Rows.Count - 1
            X_Location.Rows.Add(IIf(FG_Location(I, 1) & "" = "1" Or FG_Location(I, 1) & "" = "True", "1", "0"), FG_Location(I, FG_Location.Cols.IndexOf("loc_code")) & "", TXT_ID.Text.Trim, Db_Rate.Value,
                                db_Dine_IN_Price.Value, DB_Counter_Price.Value, DB_Delivery_Price.Value, DB_Corporate_Sale_Price.Value, DB_Drive_Through_Price.Value, DB_Staff_Price.Value, "1")
        Next

        Dim X_Link As DataTable = X_DataSet.Tables.Add("FI_ITMMAST_LINK_IXBEVO_ITMMAST")
        For Each X_Column As String In {"ITEM_CD", "IXBEVO_ITEM_CD", "CONVERSION_FACTOR", "Deduct_BOM_Y_N"}
            X_Link.Columns.Add(X_Column)
        Next
        With fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST
            For I As Integer = 1 To .Rows.Count - 1
                ' A row is skipped when the grid has no IXBEVO_ITEM_CD column (IndexOf 0 or -1) or
                ' when the code cell is blank. A non-numeric conversion factor is stored as 0
                ' through Val.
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
        ' Combos, the location grid and the recipe grid are left as they are.
        For Each X_Text As Control In New Control() {TXT_ID, TXT_ITEM_DESC, TXT_UNIT, TXT_ITEM_DESC_SL, TXT_ITEM_DESC_KOT, Txt_BarCode, Txt_Ingredients}
            X_Text.Text = ""
        Next
        For Each X_Number As NumericUpDown In New NumericUpDown() {DB_ItemID, Db_Rate, db_Dine_IN_Price, DB_Counter_Price, DB_Delivery_Price, DB_Corporate_Sale_Price, DB_Drive_Through_Price, DB_Staff_Price,
                                                                   Db_Make_Time, Db_Order_By, db_Item_Cost, db_Allow_KOT_Void_Time, db_MIN_STK_LEVEL, db_MAX_STK_LEVEL}
            ' Resetting to Minimum rather than 0 keeps each value inside its control's range, so
            ' the assignment cannot throw.
            X_Number.Value = X_Number.Minimum
        Next
        Chk_Handle_Inventory.Checked = False
    End Sub

#Region "Form events"
    ''' <summary>
    ''' Sets up the form as the menu opens it: the toolbar of the user's rights for the menu, the
    ''' Save / Import / Exit buttons (shaped like the hidden ThinkSoftLib0011), the lists of the
    ''' combos and the location grid. Nothing can be saved until Add, Modify or Delete is chosen.
    ''' </summary>
    Private Sub Frm_FI_Itmmast_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Used below only to read the company's TAX_Country.
        Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        ' The toolbar is built for this user and menu name. Each of its items is routed to
        ' X_TS_Menu_Item_Click, which acts on the item's Tag.
        M_Proc_TS_Menu_Generate(XX_IXBEVO_User_Name, X_Frm_FI_Itmmast_Menu_Name, TS_Menu, XX_POS_Local)
        ReDim X_Array_TSI(TS_Menu.Items.Count - 1)
        For I As Integer = 0 To TS_Menu.Items.Count - 1
            X_Array_TSI(I) = TS_Menu.Items(I)
            AddHandler X_Array_TSI(I).Click, AddressOf X_TS_Menu_Item_Click
        Next
        ' The handlers below are attached by index, so the order of X_Captions matters: 0 Save, 1
        ' Import (through Button1_Click), 2 Exit.
        Dim X_Captions() As String = {"Save", "Import", "Exit"}
        ReDim X_Array_MB_Button(X_Captions.Length - 1)
        For I As Integer = 0 To X_Captions.Length - 1
            X_Array_MB_Button(I) = New ThinkSoftLib001.ThinkSoftLib001
            M_Proc_Transfer_Property_MB_BUTTON(ThinkSoftLib0011, X_Array_MB_Button(I), False)
            X_Array_MB_Button(I).Name = "Cmd_MB_" & X_Captions(I)
            X_Array_MB_Button(I).Text = X_Captions(I)
            X_Array_MB_Button(I).Tag = X_Captions(I).ToUpper
            FlowLayoutPanel1.Controls.Add(X_Array_MB_Button(I))
        Next
        AddHandler X_Array_MB_Button(0).Click, AddressOf X_Cmd_MB_Save_Click
        AddHandler X_Array_MB_Button(1).Click, AddressOf Button1_Click
        AddHandler X_Array_MB_Button(2).Click, AddressOf X_Cmd_MB_Exit_Click

        ' Raised for the whole fill, so that filling the kitchen combo does not run the KITCHEN_NO
        ' update in its change handler. It is lowered at the end of this method.
        X_First_Load_KI = True
        M_Proc_Fill_Combo_Box("FI_GRP_MASTER", CBO_GRP_MASTER, ComboBoxStyle.DropDownList, Nothing)
        ' Fixed two-row lists: the code (A/I, B/N, N/Y) is the value saved, and the name is the
        ' text shown.
        M_Proc_Fill_Combo_Box("select 'A' as [Code],'Active' as [NAME] union all select 'I','InActive'", Cbo_ACTIVE_INACTIVE, ComboBoxStyle.DropDownList, Nothing)
        M_Proc_Fill_Combo_Box("select 'B' as [Code],'BarCode' as [NAME] union all select 'N','Non-BarCode'", cbo_BAR_CODE_NON_BAR_CODE, ComboBoxStyle.DropDownList, Nothing)
        M_Proc_Fill_Combo_Box("select 'N' as [Code],'No' as [NAME] union all select 'Y','Yes'", cbo_change_rate_allow, ComboBoxStyle.DropDownList, Nothing)
        M_Proc_Fill_Combo_Box("CATEGORY MASTER", Cbo_Item_Category, ComboBoxStyle.DropDownList, Nothing)
        M_Proc_Fill_Combo_Box("KITCHEN_MASTER", CBO_Kitchen, ComboBoxStyle.DropDownList, Nothing)
        Fill_Food_Dept(Cbo_Food_Dept)
        ' These four combos start at No.
        For Each X_Combo As ComboBox In New ComboBox() {Cbo_Service_Provider_Require, Cbo_Single_Inventory_Item, Cbo_IMEI_Req, Cbo_Change_Name_Allow}
            X_Combo.Items.AddRange(New Object() {"No", "Yes"})
            X_Combo.SelectedIndex = 0
        Next
        Cbo_Product_Mode.Items.AddRange(New Object() {"Single", "Combo", "Combo2", "Modifier"})
        Cbo_Product_Mode.SelectedIndex = 0
        Cbo_TAX_Price_Mode.Items.AddRange(New Object() {"NA", "Inclusive", "Exclusive"})
        Cbo_TAX_Price_Mode.SelectedIndex = 0
        Cbo_Veg_Non_Veg.Items.AddRange(New Object() {"Vegetarian", "Non-Vegetarian"})
        Cbo_Veg_Non_Veg.SelectedIndex = 0
        ' '0' comes first so an item can have no station, and the real station IDs follow. If the
        ' query fails, only '0' is offered.
        Cbo_KOT_Display_At_Station_ID.Items.Add("0")
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = GetDataSet("select StationID from FI_StationMaster order by StationID", X_Error, "", True)
        If X_Error.Trim = "" Then
            For Each X_Row As DataRow In X_Ds.Tables(0).Rows
                Cbo_KOT_Display_At_Station_ID.Items.Add(X_Row(0).ToString.Trim)
            Next
        End If
        Cbo_KOT_Display_At_Station_ID.SelectedIndex = 0
        ' Each row whose TAX_TEXT is TAX1 or TAX2 sets that name, and other rows are ignored. If
        ' neither is found, the names stay empty.
        X_Ds = GetDataSet("select TAX_TEXT,TAX_NAME from FI_TAX_NAME", X_Error, "", True)
        If X_Error.Trim = "" Then
            For Each X_Row As DataRow In X_Ds.Tables(0).Rows
                If X_Row("TAX_TEXT").ToString.Trim = "TAX1" Then Txt_TAX1_NAME.Text = X_Row("TAX_NAME").ToString.Trim
                If X_Row("TAX_TEXT").ToString.Trim = "TAX2" Then Txt_TAX2_NAME.Text = X_Row("TAX_NAME").ToString.Trim
            Next
        End If
        lbl_TAX1_NAME_value.Text = Txt_TAX1_NAME.Text
        lbl_TAX2_NAME_value.Text = Txt_TAX2_NAME.Text
        XX_TAX_Country = X_Trans.M_Proc_GetFiled("TAX_Country", "FI_Company_MASTER", "1=1")
        ' The tax message is shown when the company has no tax country, or has NA.
        lbl_TAX_Message.Visible = (XX_TAX_Country.Trim = "" Or XX_TAX_Country.Trim = "NA")
        ' The prices show the company's rate decimals (7.50, not 8).
        For Each X_Price As NumericUpDown In New NumericUpDown() {Db_Rate, db_Dine_IN_Price, DB_Counter_Price, DB_Delivery_Price, DB_Corporate_Sale_Price, DB_Drive_Through_Price, DB_Staff_Price}
            M_Proc_Format_NumericText(X_Price, 99999999, 0, 2, "Rate")
        Next
        ' Locations are filled after the combos, and the action is cleared last.
        Fill_Locations()
        X_First_Load_KI = False
        LBL_ACTION.Tag = ""
        LBL_ACTION.Text = ""
    End Sub

    ''' <summary>
    ''' The location grid for a new item: every single (non-group) location, ticked.
    ''' </summary>
    Private Sub Fill_Locations()
        Dim X_Error As String = ""
        ' Selecting '1' as [Check] makes each location start ticked. loc_code is carried along
        ' because Create_DataSet_For_Saving_Data looks it up by name. On a query error the grid
        ' keeps whatever it already showed.
        Dim X_Ds As DataSet = GetDataSet("select '1' as [Check],loc_sname as [Location],loc_code from FI_LOC_MASTER where GROUP_YN='N' order by loc_sname", X_Error, "", True)
        If X_Error.Trim <> "" Then Exit Sub
        FG_Location.DataSource = X_Ds.Tables(0)
        M_Proc_Fg_Beautification(FG_Location, True)
    End Sub

    ''' <summary>
    ''' Puts the form into the mode of the toolbar button (ADD, MODIFY, DELETE, VIEW); HELP picks
    ''' the item to modify, delete or view.
    ''' </summary>
    Private Sub X_TS_Menu_Item_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' HELP is not an action: it opens the item list, and the mode is left to that click.
        If CStr(CType(sender, ToolStripItem).Tag) = "HELP" Then
            Cmd_MB_Call_Item_Help_Click(Cmd_MB_Call_Item_Help, e)
            Exit Sub
        End If
        Set_Action(CStr(CType(sender, ToolStripItem).Tag))
    End Sub

    ''' <summary>
    ''' Clearing comes first, so no value of the previous item survives a change of mode. Only ADD
    ''' refills the location grid and ticks every location again. Other modes keep the grid until
    ''' Fill_Item_Data binds the item's own locations.
    ''' </summary>
    Private Sub Set_Action(ByVal X_Action As String)
        Clear_Objects()
        LBL_ACTION.Tag = X_Action
        LBL_ACTION.Text = X_Action
        M_Proc_Set_ADD_MODIFY_DELETE_BUTTONS(X_Action, TS_Menu, GrpBox_Form_Detial, FlowLayoutPanel1, False)
        If X_Action = "ADD" Then
            Fill_Locations()
            TXT_ID.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Puts the item with the code on the form, with its locations and recipe, and opens the
    ''' fields for the chosen action. False with the message when the code is not found.
    ''' </summary>
    Private Function Fill_Item_Data(ByVal X_Item_Cd As String, ByRef X_Result As String) As Boolean
        Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Ds As DataSet = Nothing
        ' The transaction returns the item, its locations and its recipe as three tables. On
        ' failure X_Result already holds the message.
        If X_Trans.M_Proc_FI_Itmmast_GETDATA(X_Item_Cd, X_Result, X_Ds, False) = False Then Return False
        ' Stops the kitchen combo set below from writing the same kitchen back through its change
        ' handler.
        X_First_Load_KI = True
        With X_Ds.Tables("FI_ITMMAST").Rows(0)
            TXT_ID.Text = .Item("ITEM_CD").ToString.Trim
            ' Val turns a blank or non-numeric field into 0, so missing values load as 0 instead
            ' of throwing.
            DB_ItemID.Value = Val(.Item("ItemID").ToString)
            TXT_ITEM_DESC.Text = .Item("ITEM_DESC").ToString.Trim
            TXT_UNIT.Text = .Item("UNIT").ToString.Trim
            CBO_GRP_MASTER.SelectedValue = .Item("GRP_CD").ToString.Trim
            Cbo_ACTIVE_INACTIVE.SelectedValue = .Item("ACTIVE_INACTIVE").ToString.Trim
            cbo_BAR_CODE_NON_BAR_CODE.SelectedValue = .Item("BAR_CODE_NON_BAR_CODE").ToString.Trim
            cbo_change_rate_allow.SelectedValue = .Item("ALLOW_CHANGE_RATE").ToString.Trim
            ' The kitchen number goes through Val and back to text, so an empty value becomes '0'.
            CBO_Kitchen.SelectedValue = CStr(Val(.Item("KITCHEN_NO").ToString))
            M_Proc_Combo_Selected_Text(Cbo_Item_Category, .Item("TYPE_OF_ITEM").ToString)
            M_Proc_Combo_Selected_Text(Cbo_Food_Dept, .Item("Food_Dept_NameX").ToString)
            M_Proc_Combo_Selected_Text(Cbo_KOT_Display_At_Station_ID, CStr(Val(.Item("KOT_Display_At_Station_ID").ToString)))
            Cbo_Service_Provider_Require.Text = .Item("SERVICE_PROVIDER_REQUIRE").ToString.Trim
            Cbo_Product_Mode.Text = .Item("Product_Mode").ToString.Trim
            Cbo_Single_Inventory_Item.Text = .Item("Single_Inventory_Item").ToString.Trim
            Cbo_IMEI_Req.Text = .Item("IMEI_Req").ToString.Trim
            Cbo_Change_Name_Allow.Text = .Item("Change_Name_Allow").ToString.Trim
            Cbo_TAX_Price_Mode.Text = .Item("TAX_Price_Mode").ToString.Trim
            Cbo_Veg_Non_Veg.Text = .Item("Veg_Non_Veg").ToString.Trim
            TXT_ITEM_DESC_SL.Text = .Item("ITEM_DESC_SL").ToString.Trim
            TXT_ITEM_DESC_KOT.Text = .Item("ITEM_DESC_KOT").ToString.Trim
            Txt_BarCode.Text = .Item("BarCode").ToString.Trim
            Txt_Ingredients.Text = .Item("Ingredients").ToString.Trim
            Db_Rate.Value = Val(.Item("SALE_PRICE").ToString)
            db_Dine_IN_Price.Value = Val(.Item("Dine_IN_Price").ToString)
            DB_Counter_Price.Value = Val(.Item("Counter_Price").ToString)
            DB_Delivery_Price.Value = Val(.Item("Delivery_Price").ToString)
            DB_Corporate_Sale_Price.Value = Val(.Item("Corporate_Price").ToString)
            DB_Drive_Through_Price.Value = Val(.Item("Drive_Through_Price").ToString)
            DB_Staff_Price.Value = Val(.Item("Staff_Price").ToString)
            Db_Make_Time.Value = Val(.Item("MAKE_TIME").ToString)
            Db_Order_By.Value = Val(.Item("Order_By").ToString)
            db_Item_Cost.Value = Val(.Item("item_cost").ToString)
            db_Allow_KOT_Void_Time.Value = Val(.Item("Allow_KOT_Void_Time").ToString)
            db_TAX1.Value = Val(.Item("TAX1").ToString)
            db_TAX2.Value = Val(.Item("TAX2").ToString)
            ' These three fields come back under column names containing spaces and %.
            db_MC_PER.Value = Val(.Item("Municipality Charges %").ToString)
            db_SC_PER.Value = Val(.Item("Service Charges %").ToString)
            Db_Max_Allow_Discount_Per.Value = Val(.Item("MaxDiscAllowed%").ToString)
            ' Both '1' and 'True' tick the box.
            Chk_Handle_Inventory.Checked = (.Item("Handle_Inventory").ToString.Trim = "1" Or .Item("Handle_Inventory").ToString.Trim = "True")
        End With
        ' The item's own location and recipe tables replace the grids, including the ticks set by
        ' Fill_Locations.
        FG_Location.DataSource = X_Ds.Tables("FI_ITMMAST_LOCATION")
        M_Proc_Fg_Beautification(FG_Location, True)
        fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.DataSource = X_Ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST")
        X_First_Load_KI = False
        M_Proc_Set_ADD_MODIFY_DELETE_BUTTONS(CStr(LBL_ACTION.Tag), TS_Menu, GrpBox_Form_Detial, FlowLayoutPanel1, True)
        Return True
    End Function

    ''' <summary>
    ''' True when a menu item with this code is already given.
    ''' </summary>
    Private Function Item_Code_Found(ByVal X_Item_Cd As String) As Boolean
        Dim X_Error As String = ""
        ' The code is trimmed and passed as a parameter. A query that yields no dataset counts as
        ' not found.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select ITEM_CD from FI_ITMMAST where ITEM_CD=@P1", X_Error, New List(Of Object) From {X_Item_Cd.Trim})
        Return X_Ds IsNot Nothing AndAlso X_Ds.Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' Saves the form under the chosen action; a deletion is asked for first.
    ''' </summary>
    Private Sub X_Cmd_MB_Save_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim X_Result As String = ""
        ' Only DELETE asks first, and No leaves the form untouched.
        If CStr(LBL_ACTION.Tag) = "DELETE" Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to delete item : " & TXT_ITEM_DESC.Text.Trim & "  ......?", "YesNo", True)
            X_MsgBox.ShowDialog()
            Dim X_Yes As Boolean = (X_MsgBox.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES)
            X_MsgBox.Dispose()
            If X_Yes = False Then Exit Sub
        End If
        ' On failure the message is shown and the form stays as entered. After MODIFY or DELETE,
        ' Set_Action reapplies the same mode and clears the form. After ADD, the form was already
        ' cleared by Save_Data and stays ready for the next item.
        If Save_Data(X_Result, False) = False Then
            Show_Message(X_Result)
        ElseIf CStr(LBL_ACTION.Tag) <> "ADD" Then
            Set_Action(CStr(LBL_ACTION.Tag))
        End If
    End Sub

    Private Sub X_Cmd_MB_Exit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The hidden import button, reached through the Import button: imports a sheet of items as
    ''' new items.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' ADD is forced because each sheet row is saved as a new item, and Check_Data looks for
        ' duplicate codes only under ADD. Set_Action also refills the location grid before
        ' Import_Items may change its ticks.
        If CStr(LBL_ACTION.Tag) <> "ADD" Then Set_Action("ADD")
        Import_Items()
    End Sub

    ''' <summary>
    ''' A kitchen picked for an item already saved is written to the item at once; the item save
    ''' itself gives a new item the first kitchen.
    ''' </summary>
    Private Sub CBO_Kitchen_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBO_Kitchen.SelectedIndexChanged
        ' Skipped while fields are filled in code, outside MODIFY, for an unsaved item (ItemID 0),
        ' and when nothing is selected. Example: in MODIFY with item 42 loaded, choosing kitchen 3
        ' runs the update with @P1 = 3 and @P2 = 42.
        If X_First_Load_KI Or CStr(LBL_ACTION.Tag) <> "MODIFY" Or DB_ItemID.Value = 0 Or CBO_Kitchen.SelectedIndex < 0 Then Exit Sub
        Dim X_Error As String = ""
        ' Val turns the selected value into a number, and a non-numeric value gives 0.
        ExecuteSQL_With_Parameters("update FI_ITMMAST set KITCHEN_NO=@P1 where ItemID=@P2", X_Error, New List(Of Object) From {Val(CBO_Kitchen.SelectedValue & ""), DB_ItemID.Value})
        If X_Error.Trim <> "" Then Show_Message(X_Error)
    End Sub

    ''' <summary>
    ''' Both combo buttons open the combo definition (Frm_Combo2_Item_Define).
    ''' </summary>
    Private Sub Cbo_MB_Define_Combo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cbo_MB_Define_Combo.Click, Cbo_MB_Define_Combo2.Click
        Dim X_Form As New Frm_Combo2_Item_Define(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, XX_Loc_Code)
        X_Form.ShowDialog()
        X_Form.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the two tax names the item prices are split into (FI_TAX_NAME).
    ''' </summary>
    Private Sub Cmd_FI_TAX_NAME_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_FI_TAX_NAME.Click
        Dim X_Error As String = ""
        ' The second name is written only if the first update succeeded. The labels change only
        ' when both did.
        ExecuteSQL_With_Parameters("update FI_TAX_NAME set TAX_NAME=@P1 where TAX_TEXT='TAX1'", X_Error, New List(Of Object) From {Txt_TAX1_NAME.Text.Trim})
        If X_Error.Trim = "" Then ExecuteSQL_With_Parameters("update FI_TAX_NAME set TAX_NAME=@P1 where TAX_TEXT='TAX2'", X_Error, New List(Of Object) From {Txt_TAX2_NAME.Text.Trim})
        If X_Error.Trim <> "" Then
            Show_Message(X_Error)
            Exit Sub
        End If
        lbl_TAX1_NAME_value.Text = Txt_TAX1_NAME.Text.Trim
        lbl_TAX2_NAME_value.Text = Txt_TAX2_NAME.Text.Trim
        Show_Message("SuccessFully Saved......!")
    End Sub

    ''' <summary>
    ''' Imports a sheet of item codes with their two tax percentages and price mode.
    ''' </summary>
    Private Sub Cmd_Import_TAX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Import_TAX.Click
        ' Four columns (code, two tax rates, price mode) and one sample row.
        Dim X_Form As New Frm_Import_Standard_Form("Import TAX for Menu Items", "ITEM CODE:C;TAX1:N;TAX2:N;PRICE MODE:C", "Z00001" & vbTab & "5" & vbTab & "0" & vbTab & "Inclusive")
        X_Form.ShowDialog()
        ' Nothing is written unless the sheet is accepted.
        If X_Form.X_Retutn_Value Then
            Dim X_Error As String = "", X_Errors As String = ""
            For I As Integer = 1 To X_Form.fg1.Rows.Count - 1
                ' Rows are read until the first empty code. Blank or non-numeric tax cells become
                ' 0 through Val, and the price mode is stored as typed.
                If M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 0) = "" Then Exit For
                ExecuteSQL_With_Parameters("update FI_ITMMAST set TAX1=@P1,TAX2=@P2,TAX_Price_Mode=@P3 where ITEM_CD=@P4", X_Error, New List(Of Object) From {
                    Val(M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 1)), Val(M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 2)),
                    M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 3), M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 0)})
                ' Failures are collected and the loop goes on, so one bad row does not stop later
                ' ones.
                If X_Error.Trim <> "" Then X_Errors = X_Errors & vbCrLf & X_Error
            Next
            Show_Message(IIf(X_Errors = "", "SuccessFully Updated......!", X_Errors.Trim))
        End If
        X_Form.Dispose()
    End Sub

    ''' <summary>
    ''' The recipe buttons lead to the recipe management, which imports, exports and lists the
    ''' recipes.
    ''' </summary>
    Private Sub Cmd_MN_Recipe_Management_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MN_Recipe_Management.Click, Cmd_MBImport_Recipe.Click, Cmd_MBExport_Recipe.Click
        Dim X_Form As New Frm_Recipes_Management(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, XX_Loc_Code)
        X_Form.ShowDialog()
        X_Form.Dispose()
    End Sub

    ''' <summary>
    ''' Lists each menu item's recipe cost: the linked stock items' average cost times their
    ''' conversion factors, beside the sale price.
    ''' </summary>
    Private Sub Cmd_MBImport_Display_Recipe_Costing_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MBImport_Display_Recipe_Costing.Click
        ' Gives one row per menu item that has links: the recipe cost is the sum of
        ' CONVERSION_FACTOR × AVG_COST over those links. Example: factors 0.2 and 1 on stock items
        ' costing 10 and 3 give 0.2×10 + 1×3 = 5. The joins are inner, so items without links do
        ' not appear, and links whose stock code is not in ITMMAST add nothing.
        Dim X_Sql As String = "select a.ITEM_CD as [Code],b.ITEM_DESC as [Name],b.SALE_PRICE as [Price]"
        X_Sql = X_Sql & ",sum(a.CONVERSION_FACTOR * c.AVG_COST) as [Recipe Cost]"
        X_Sql = X_Sql & " from FI_ITMMAST_LINK_IXBEVO_ITMMAST a, FI_ITMMAST b, ITMMAST c"
        X_Sql = X_Sql & " where a.ITEM_CD = b.ITEM_CD and a.IXBEVO_ITEM_CD = c.ITEM_CD"
        X_Sql = X_Sql & " group by a.ITEM_CD,b.ITEM_DESC,b.SALE_PRICE order by b.ITEM_DESC"
        Dim X_Help As New Frm_Help("Recipe Costing", X_Sql, Nothing, Nothing, Me.Name, Nothing)
        X_Help.ShowDialog()
        X_Help.Dispose()
    End Sub

    ''' <summary>
    ''' Links a modifier item to the item on the form (combo type 5), beside the modifiers it has.
    ''' </summary>
    Private Sub Cmd_MB_Add_Modifier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Add_Modifier.Click
        ' A modifier can only be attached to a Single item that has been saved (ItemID not 0).
        If DB_ItemID.Value = 0 Or Cbo_Product_Mode.Text <> "Single" Then
            Show_Message("Please select a saved Single item first......!")
            Exit Sub
        End If
        ' Only items whose Product_Mode is Modifier are offered. The picked row holds ID, name and
        ' price, in that order.
        Dim X_Picked As Array = Proc_Item_Help("select ItemID as [ID],ITEM_DESC as [Name],SALE_PRICE as [Price] from FI_ITMMAST where Product_Mode='Modifier' order by ITEM_DESC", "", Cmd_MB_Add_Modifier, "Modifiers", False, False)
        If X_Picked Is Nothing OrElse X_Picked(0).ToString = "" Then Exit Sub
        Dim X_Error As String = ""
        ' The item's existing type-5 links are loaded, so the whole set, old and new, is sent back
        ' in one save.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select ItemID,Step_No,Qty,OrderBy,Sale_Price from FI_Combo_Items_Relation where ComboID=@P1 and combo_type=5", X_Error, New List(Of Object) From {DB_ItemID.Value})
        If X_Error.Trim <> "" Then
            Show_Message(X_Error)
            Exit Sub
        End If
        ' The new link gets step 1, quantity 1 and the next order number. With two modifiers
        ' already linked it gets OrderBy 3, because Count is read before the row is added. Its
        ' price comes from the picked Price column.
        X_Ds.Tables(0).Rows.Add(X_Picked(0), 1, 1, X_Ds.Tables(0).Rows.Count + 1, Val(X_Picked(2).ToString))
        Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Combo_Type As Int16 = 5
        Dim X_Result As String = ""
        ' ComboID is the item's ItemID, and the machine name, local IP and MAC address go with the
        ' save.
        X_Trans.M_Proc_Save_FI_Combo_Items_Relation("ADD", CLng(DB_ItemID.Value), X_Ds.GetXml(), My.Computer.Name, M_Proc_Get_Local_IP(), GetMacAddress(), XX_IXBEVO_User_Name, X_Combo_Type, X_Result)
        Show_Message(X_Result)
    End Sub

    ''' <summary>
    ''' Picks a menu item from the list and puts it on the form for the chosen action.
    ''' </summary>
    Private Sub Cmd_MB_Call_Item_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Call_Item_Help.Click
        ' An empty or ADD mode switches to MODIFY first, so a picked item opens for change. DELETE
        ' and VIEW keep their mode.
        If CStr(LBL_ACTION.Tag) = "" Or CStr(LBL_ACTION.Tag) = "ADD" Then Set_Action("MODIFY")
        Dim X_Picked As Array = Proc_Item_Help("select ITEM_CD as [Code],ITEM_DESC as [Name],SALE_PRICE as [Price] from FI_ITMMAST order by ITEM_DESC", "", Cmd_MB_Call_Item_Help, "Menu Items", False, False)
        If X_Picked Is Nothing OrElse X_Picked(0).ToString = "" Then Exit Sub
        Dim X_Result As String = ""
        If Fill_Item_Data(X_Picked(0).ToString, X_Result) = False Then Show_Message(X_Result)
    End Sub

    Private Sub Cmd_MB_Call_Item_Help_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Cmd_MB_Call_Item_Help.KeyPress
        ' Enter on the button acts as a click.
        If e.KeyChar = vbCr Then Cmd_MB_Call_Item_Help_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Group-wise deletion of items without transactions (Frm_Delete_Items_Multi).
    ''' </summary>
    Private Sub Cmd_MB_Delete_Items_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Delete_Items.Click
        Dim X_Form As New Frm_Delete_Items_Multi(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, XX_Loc_Code, X_Frm_FI_Itmmast_Menu_Name)
        X_Form.ShowDialog()
        X_Form.Dispose()
    End Sub

    ''' <summary>
    ''' Change Items: picks the item to change, as Modify and Help do.
    ''' </summary>
    Private Sub Cmd_MB_Modify_Items_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Modify_Items.Click
        ' Setting MODIFY here clears the previous item, and the help click below then keeps that
        ' mode.
        Set_Action("MODIFY")
        Cmd_MB_Call_Item_Help_Click(Cmd_MB_Call_Item_Help, e)
    End Sub

    ''' <summary>
    ''' Adds a food department under a name typed by the user and selects it.
    ''' </summary>
    Private Sub Cmd_MB_Food_Dept_Link_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Food_Dept_Link.Click
        Dim X_Input As New Frm_Key_Board_INPUT("Food Department", "Food Department Name", Me, False, "")
        X_Input.ShowDialog()
        Dim X_Name As String = X_Input.Txt_input.Text.Trim
        X_Input.Dispose()
        ' An empty name cancels without saving.
        If X_Name = "" Then Exit Sub
        Dim X_Ds As New DataSet("FIFOODDEPT")
        ' A one-row table with the name and status Active, sent as XML to the food-department
        ' save.
        X_Ds.Tables.Add("FI_Food_Dept").Columns.AddRange(New DataColumn() {New DataColumn("Food_Dept_Name"), New DataColumn("Status")})
        X_Ds.Tables(0).Rows.Add(X_Name, "Active")
        Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Result As String = ""
        If X_Trans.M_Proc_Save_FI_Food_Dept_MASTER("ADD", X_Ds.GetXml(), My.Computer.Name, M_Proc_Get_Local_IP(), GetMacAddress(), XX_IXBEVO_User_Name, X_Result) = False Then
            Show_Message(X_Result)
            Exit Sub
        End If
        ' The combo is emptied before Fill_Food_Dept so the list is not doubled, and the new name
        ' is then selected by its text.
        Cbo_Food_Dept.Items.Clear()
        Fill_Food_Dept(Cbo_Food_Dept)
        Cbo_Food_Dept.Text = X_Name
    End Sub

    ''' <summary>
    ''' Adds one of this machine's printers as a kitchen printer and selects it.
    ''' </summary>
    Private Sub Cmd_MB_Kitchen_Printer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Kitchen_Printer.Click
        Dim X_Select As New Frm_Selection_From_Combo("Kitchen Printer", M_Proc_Get_Printers(), "")
        X_Select.ShowDialog()
        Dim X_Printer As String = X_Select.X_Return_Text.Trim
        X_Select.Dispose()
        ' Cancel or an empty choice ends here.
        If X_Printer = "" Then Exit Sub
        Dim X_Ds As New DataSet("KITCHENMASTER")
        X_Ds.Tables.Add("Kitchen_Master").Columns.AddRange(New DataColumn() {New DataColumn("Kitchen_Name"), New DataColumn("Printer_Name")})
        ' The printer name serves as both the kitchen name and the printer.
        X_Ds.Tables(0).Rows.Add(X_Printer, X_Printer)
        Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Result As String = ""
        If X_Trans.M_Proc_Save_Kitchen_Master("ADD", X_Ds.GetXml(), My.Computer.Name, M_Proc_Get_Local_IP(), GetMacAddress(), XX_IXBEVO_User_Name, X_Result) = False Then
            Show_Message(X_Result)
            Exit Sub
        End If
        ' The kitchen list is reloaded and the new kitchen selected by its text. In MODIFY for a
        ' saved item, this selection also writes KITCHEN_NO through the combo's change handler.
        M_Proc_Fill_Combo_Box("KITCHEN_MASTER", CBO_Kitchen, ComboBoxStyle.DropDownList, Nothing)
        CBO_Kitchen.Text = X_Printer
    End Sub

    ''' <summary>
    ''' Prints a test slip on the selected kitchen printer.
    ''' </summary>
    Private Sub Cmd_test_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_test.Click
        Dim X_Document As New Printing.PrintDocument
        ' The printer comes from the kitchen combo's text. An unknown name or any printing error
        ' is caught and shown.
        X_Document.PrinterSettings.PrinterName = CBO_Kitchen.Text
        ' Draws one line at 10,10 in the form's font. HasMorePages is left False, so a single page
        ' prints.
        AddHandler X_Document.PrintPage, Sub(s As Object, p As Printing.PrintPageEventArgs) p.Graphics.DrawString("Kitchen printer test : " & CBO_Kitchen.Text, Me.Font, Brushes.Black, 10, 10)
        Try
            X_Document.Print()
        Catch ex As Exception
            Show_Message(ex.Message)
        End Try
        X_Document.Dispose()
    End Sub

    ''' <summary>
    ''' Imports a sheet of second-language names, matched on the item code or on the item name.
    ''' </summary>
    Private Sub Cmd_Update_Arabic_Name_By_Code_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Update_Arabic_Name_By_Code.Click, Cmd_Update_Arabic_Name_By_Name.Click
        ' The clicked button decides the match: the item code for the By_Code button, the item
        ' description otherwise.
        Dim X_By_Code As Boolean = sender Is Cmd_Update_Arabic_Name_By_Code
        Dim X_Form As New Frm_Import_Standard_Form("Second Language Names", IIf(X_By_Code, "ITEM CODE:C;SECOND NAME:C", "ITEM NAME:C;SECOND NAME:C"), IIf(X_By_Code, "Z00001", "Chicken Birayani") & vbTab & "اسم عربي")
        X_Form.ShowDialog()
        If X_Form.X_Retutn_Value Then
            Dim X_Error As String = "", X_Errors As String = ""
            For I As Integer = 1 To X_Form.fg1.Rows.Count - 1
                If M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 0) = "" Then Exit For
                ' Only the column name is put into the SQL text, and it is one of two fixed names;
                ' both values go in as parameters. Matching on ITEM_DESC updates every item with
                ' that exact description.
                ExecuteSQL_With_Parameters("update FI_ITMMAST set ITEM_DESC_SL=@P1 where " & IIf(X_By_Code, "ITEM_CD", "ITEM_DESC") & "=@P2", X_Error, New List(Of Object) From {
                    M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 1), M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 0)})
                If X_Error.Trim <> "" Then X_Errors = X_Errors & vbCrLf & X_Error
            Next
            Show_Message(IIf(X_Errors = "", "SuccessFully Updated......!", X_Errors.Trim))
        End If
        X_Form.Dispose()
    End Sub

    ''' <summary>
    ''' Entering the rate selects it, so a typed price replaces it.
    ''' </summary>
    Private Sub Db_Rate_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Db_Rate.GotFocus
        Db_Rate.Select(0, Db_Rate.Text.Length)
    End Sub

    ''' <summary>
    ''' Typing into the detail before choosing an action starts a new item.
    ''' </summary>
    Private Sub GrpBox_Form_Detial_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles GrpBox_Form_Detial.Enter
        ' Only users whose toolbar has TL_ADD get ADD automatically. Others stay without an
        ' action, which Check_Data refuses on save.
        If CStr(LBL_ACTION.Tag) = "" And TS_Menu.Items.ContainsKey("TL_ADD") Then Set_Action("ADD")
    End Sub

    ''' <summary>
    ''' The caption takes the user to the field it names.
    ''' </summary>
    Private Sub Label7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label7.Click
        cbo_change_rate_allow.Focus()
    End Sub

    ''' <summary>
    ''' Down or Enter on the toolbar goes on to the item code.
    ''' </summary>
    Private Sub TS_Menu_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TS_Menu.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then TXT_ID.Focus()
    End Sub

    ''' <summary>
    ''' Enter on the code: a new item's code must not be given yet; for the other actions the item
    ''' with that code is brought up.
    ''' </summary>
    Private Sub TXT_ID_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TXT_ID.KeyPress
        ' Ignores every key but Enter, and ignores an empty code.
        If e.KeyChar <> vbCr Or TXT_ID.Text.Trim = "" Then Exit Sub
        Dim X_Result As String = ""
        If CStr(LBL_ACTION.Tag) = "ADD" Then
            ' A duplicate code is cleared so a new one can be typed.
            If Item_Code_Found(TXT_ID.Text) Then
                Show_Message("Item Code : " & TXT_ID.Text.Trim & " already given......!")
                TXT_ID.Text = ""
                Exit Sub
            End If
        ElseIf Fill_Item_Data(TXT_ID.Text, X_Result) = False Then
            Show_Message(X_Result)
            Exit Sub
        End If
        ' Reached only when the code passed its check or the item loaded.
        XX_SEND_KEY(sender, e)
    End Sub

    ''' <summary>
    ''' The hidden box is last in the tab order: focus goes round to the item code.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.GotFocus
        TXT_ID.Focus()
    End Sub
#End Region

End Class
