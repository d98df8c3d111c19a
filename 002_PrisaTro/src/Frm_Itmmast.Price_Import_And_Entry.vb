' Imports prices and second-language item names from pasted sheets, and lets one item be looked
' up, edited and saved. Load builds the toolbar from the user's menu rights, adds the Save and
' Exit buttons and fills the combos. A toolbar click goes through Set_Action, which clears the
' fields and puts the mode (ADD, MODIFY, DELETE, VIEW) in LBL_ACTION.Tag. Fill_Item_Data loads a
' picked item into X_item_ds and the fields. Saving runs Check_Data, then
' Create_DataSet_For_Saving_Data, which takes values the form has no field for from X_item_ds
' through Kept_Value, and then the PrisaTroTrans transaction. Both LBL_ACTION.Tag and X_item_ds
' are shared state that these steps read.
Imports C1.Win.C1FlexGrid
Partial Public Class Frm_Itmmast
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks whether rows are matched on item code or on item name, shows the kept import sheet and
    ''' writes seven price columns for each filled row with a separate UPDATE. Any return text other
    ''' than "Against Item Code" leads to the by-name sheet. A failing row does not stop the loop:
    ''' its key and message are gathered in X_REMARKS and shown in one message at the end.
    ''' </summary>
    Private Sub Cmd_Import_Price_Click(sender As Object, e As EventArgs) Handles Cmd_Import_Price.Click
        Dim X_Strsql As String = ""
        Dim X_EXIT_FALG As String = ""
        Dim X_ITEM_CD As String = ""
        Dim X_ITEM_DESC As String = ""
        Dim X_REMARKS As String = ""
        ' Each price comes through Val, so a blank cell gives 0 and "12abc" gives 12. A blank
        ' price cell therefore sets that price to 0 and does not keep the old value.
        Dim X_sale_price As Double = 0
        Dim X_Dine_IN_Price As Double = 0
        Dim X_Counter_Price As Double = 0
        Dim X_Delivery_Price As Double = 0
        Dim X_Corporate_Price As Double = 0
        Dim X_Drive_Through_Price As Double = 0
        Dim X_Staff_Price As Double = 0
        ' A Short holds up to 32767, which covers the loop over the 5000-row sheet.
        Dim l_Row As Short

        Dim X_Combolist As New ArrayList
        X_Combolist.Add("Against Item Code")
        X_Combolist.Add("Against Item Name")
        Dim Frm As New Frm_Selection_From_Combo(Me.ToString.Trim, X_Combolist, "")
        Frm.ShowDialog()
        ' The two sheets are made on first use and kept, so the next import starts from them.
        If X_Form_Import_SP_By_Code Is Nothing Then
            ' Each entry is a caption and a letter after a colon, separated by ";". The by-name
            ' sheet differs from the by-code sheet only in its first caption.
            X_Grid_Column_Import_SP_BY_Code = "ITEM CODE:C;SALE PRICE:N;DINE IN:N;COUNTER:N;DELIVERY:N;CORPORATE:N;DRIVE THROUGH:N;STAFF:N"
            X_Grid_Column_Import_SP_BY_Name = X_Grid_Column_Import_SP_BY_Code.Replace("ITEM CODE:C", "ITEM NAME:C")
            ' The last argument is one sample row with tab-separated cells, one for each of the
            ' eight columns.
            X_Form_Import_SP_By_Code = New Frm_Import_Standard_Form("Import Sale Price By Item Code", X_Grid_Column_Import_SP_BY_Code, "Z00001" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12")
            X_Form_Import_SP_By_Name = New Frm_Import_Standard_Form("Import Sale Price By Item Name", X_Grid_Column_Import_SP_BY_Name, "Chicken Birayani" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20")
        End If
        If Frm.X_Return_Text = "Against Item Code" Then
            X_Form_Import_SP_By_Code.ShowDialog()
            If X_Form_Import_SP_By_Code.X_Retutn_Value Then
                ' The loop starts at 1, which leaves out row 0, the header row of the grid.
                For l_Row = 1 To X_Form_Import_SP_By_Code.fg1.Rows.Count - 1
                    ' A row whose first cell is blank is skipped, and the loop goes on to the rows
                    ' after it.
                    If M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 0).ToString.Trim <> "" Then
                        X_ITEM_CD = M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 0).ToString.Trim
                        X_sale_price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 1).ToString.Trim)
                        X_Dine_IN_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 2).ToString.Trim)
                        X_Counter_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 3).ToString.Trim)
                        X_Delivery_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 4).ToString.Trim)
                        X_Corporate_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 5).ToString.Trim)
                        X_Drive_Through_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 6).ToString.Trim)
                        X_Staff_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 7).ToString.Trim)
                        Try
                            X_Strsql = "update fi_itmmast set "
                            ' Invariant culture writes 12.5 as "12.5" on every machine. A culture
                            ' using a comma would give "12,5", and the comma would split the SET
                            ' list.
                            X_Strsql += "  sale_price =" & X_sale_price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Dine_IN_Price =" & X_Dine_IN_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Counter_Price =" & X_Counter_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Delivery_Price =" & X_Delivery_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Corporate_Price =" & X_Corporate_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Drive_Through_Price =" & X_Drive_Through_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Staff_Price =" & X_Staff_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            ' Each apostrophe in the code is doubled, so "A'1" goes into the SQL
                            ' as 'A''1' and stays one string literal.
                            X_Strsql += "  where ITEM_CD='" & X_ITEM_CD.Trim.Replace("'", "''") & "'"
                            ' ExecuteSQL reports failure through X_EXIT_FALG, not by throwing.
                            ' Raising it here sends the message to the Catch, which records it
                            ' with the row's key.
                            ExecuteSQL(X_Strsql, X_EXIT_FALG)
                            If X_EXIT_FALG.Trim <> "" Then
                                Throw New System.Exception(X_EXIT_FALG)
                            End If
                        Catch ex As Exception
                            X_EXIT_FALG = ex.Message
                            X_REMARKS += X_ITEM_CD & " : " & ex.Message & vbCrLf
                        End Try
                    End If
                Next
                ' Setting Rows.Count to 1 drops every data row and keeps the header. Setting it to
                ' 5000 then adds blank rows again, so the kept sheet opens empty next time.
                X_Form_Import_SP_By_Code.fg1.Rows.Count = 1
                X_Form_Import_SP_By_Code.fg1.Rows.Count = 5000
                If X_REMARKS <> "" Then
                    MsgBox(X_REMARKS, MsgBoxStyle.Critical, M_MsgBox_Title)
                Else
                    MsgBox("SuccessFully Updated......!", MsgBoxStyle.Information, M_MsgBox_Title)
                End If
            End If
        Else
            ' Same steps as the by-code branch, but matched on ITEM_DESC. If several items share
            ' the name, the UPDATE changes all of them.
            X_Form_Import_SP_By_Name.ShowDialog()
            If X_Form_Import_SP_By_Name.X_Retutn_Value Then
                For l_Row = 1 To X_Form_Import_SP_By_Name.fg1.Rows.Count - 1
                    If M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 0).ToString.Trim <> "" Then
                        X_ITEM_DESC = M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 0).ToString.Trim
                        X_sale_price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 1).ToString.Trim)
                        X_Dine_IN_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 2).ToString.Trim)
                        X_Counter_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 3).ToString.Trim)
                        X_Delivery_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 4).ToString.Trim)
                        X_Corporate_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 5).ToString.Trim)
                        X_Drive_Through_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 6).ToString.Trim)
                        X_Staff_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 7).ToString.Trim)
                        Try
                            X_Strsql = "update fi_itmmast set "
                            X_Strsql += " sale_price =" & X_sale_price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Dine_IN_Price =" & X_Dine_IN_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Counter_Price =" & X_Counter_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Delivery_Price =" & X_Delivery_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Corporate_Price =" & X_Corporate_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Drive_Through_Price =" & X_Drive_Through_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " ,Staff_Price =" & X_Staff_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            X_Strsql += " where ITEM_DESC='" & X_ITEM_DESC.Trim.Replace("'", "''") & "'"
                            ExecuteSQL(X_Strsql, X_EXIT_FALG)
                            If X_EXIT_FALG.Trim <> "" Then
                                Throw New System.Exception(X_EXIT_FALG)
                            End If
                        Catch ex As Exception
                            X_EXIT_FALG = ex.Message
                            X_REMARKS += X_ITEM_DESC & " : " & ex.Message & vbCrLf
                        End Try
                    End If
                Next
                X_Form_Import_SP_By_Name.fg1.Rows.Count = 1
                X_Form_Import_SP_By_Name.fg1.Rows.Count = 5000
                If X_REMARKS <> "" Then
                    MsgBox(X_REMARKS, MsgBoxStyle.Critical, M_MsgBox_Title)
                Else
                    MsgBox("SuccessFully Updated......!", MsgBoxStyle.Information, M_MsgBox_Title)
                End If
            End If
        End If
        ' Only the choice form is disposed here. The two import sheets stay for the next import.
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Reads TAX_Country from the first row of FI_Company_MASTER. With no row, or if the read
    ''' throws, it shows the message and returns "".
    ''' </summary>
    Private Function M_Get_TAX_Country() As String
        Dim X_Strsql As String = ""
        Dim X_EXIT_FALG As String = ""
        Dim X_Dataset As New DataSet
        Try
            X_Strsql = "select TAX_Country from FI_Company_MASTER"
            X_Dataset = GetDataSet(X_Strsql, X_EXIT_FALG, "", True)
            If X_Dataset.Tables(0).Rows.Count = 0 Then
                Throw New System.Exception("Record not found")
            End If
        Catch ex As Exception
            Dim MsgFrom As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            MsgFrom.ShowDialog()
            MsgFrom.Dispose()
            Return ""
        End Try
        ' X_Strsql is reused to hold the result. Only the first row's first column is read.
        X_Strsql = X_Dataset.Tables(0).Rows(0).Item(0).ToString.Trim
        X_Dataset.Dispose()
        X_Dataset = Nothing
        Return X_Strsql
    End Function

    ''' <summary>
    ''' Shows the item with this code as M_Proc_FI_Itmmast_GETDATA reads it, with its locations
    ''' and linked stock items, and opens the fields for the chosen action; False when there is
    ''' none.
    ''' </summary>
    Private Function Fill_Item_Data(ByVal X_Item_Cd As String) As Boolean
        Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Result As String = ""
        ' With no item under this code the function returns before any field changes, so the form
        ' keeps what it showed.
        If X_Trans.M_Proc_FI_Itmmast_GETDATA(X_Item_Cd, X_Result, X_item_ds, False) = False Then Return False
        ' The flag stays raised while fields and grids are filled from the loaded item, as Load
        ' does around its own filling.
        X_First_Load_KI = True
        With X_item_ds.Tables("FI_ITMMAST").Rows(0)
            TXT_ID.Text = .Item("ITEM_CD").ToString.Trim
            ' Val turns a null or blank ItemID (text "") into 0.
            DB_ItemID.Value = Val(.Item("ItemID").ToString)
            TXT_ITEM_DESC.Text = .Item("ITEM_DESC").ToString.Trim
            TXT_ITEM_DESC_SL.Text = .Item("ITEM_DESC_SL").ToString.Trim
            Cbo_Unit.Text = .Item("UNIT").ToString.Trim
            ' These combos are set through SelectedValue, so the stored code (for example "A" or
            ' "I") picks the item. A code missing from the list leaves no match selected.
            CBO_GRP_MASTER.SelectedValue = .Item("GRP_CD").ToString.Trim
            Cbo_ACTIVE_INACTIVE.SelectedValue = .Item("ACTIVE_INACTIVE").ToString.Trim
            cbo_BAR_CODE_NON_BAR_CODE.SelectedValue = .Item("BAR_CODE_NON_BAR_CODE").ToString.Trim
            cbo_change_rate_allow.SelectedValue = .Item("ALLOW_CHANGE_RATE").ToString.Trim
            M_Proc_Combo_Selected_Text(Cbo_Type_Of_Item, .Item("TYPE_OF_ITEM").ToString)
            Cbo_IMEI_Req.Text = .Item("IMEI_Req").ToString.Trim
            Cbo_TAX_Price_Mode.Text = .Item("TAX_Price_Mode").ToString.Trim
            Txt_Bar_Code.Text = .Item("BarCode").ToString.Trim
            Txt_Ingredients.Text = .Item("Ingredients").ToString.Trim
            Db_Rate.Value = Val(.Item("SALE_PRICE").ToString)
            db_Item_Cost.Value = Val(.Item("item_cost").ToString)
            db_TAX1.Value = Val(.Item("TAX1").ToString)
            db_TAX2.Value = Val(.Item("TAX2").ToString)
            db_MC_PER.Value = Val(.Item("Municipality Charges %").ToString)
            db_SC_PER.Value = Val(.Item("Service Charges %").ToString)
            Db_Max_Allow_Discount_Per.Value = Val(.Item("MaxDiscAllowed%").ToString)
        End With
        ' The grid is bound to the item's own location table, in place of the all-ticked list from
        ' Fill_Locations. Saving reads its column 1 and its loc_code column.
        FG_Location.DataSource = X_item_ds.Tables("FI_ITMMAST_LOCATION")
        M_Proc_Fg_Beautification(FG_Location, True)
        fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST.DataSource = X_item_ds.Tables("FI_ITMMAST_LINK_IXBEVO_ITMMAST")
        X_First_Load_KI = False
        M_Proc_Set_ADD_MODIFY_DELETE_BUTTONS(CStr(LBL_ACTION.Tag), TS_Menu, GrpBox_Form_Detial, FlowLayoutPanel1, True)
        Return True
    End Function

    ''' <summary>
    ''' Picks an item from the list and shows it for the chosen action (Modify when none is).
    ''' </summary>
    Private Sub Cmd_MB_Call_Item_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Call_Item_Help.Click
        ' With no mode, or in ADD, the form switches to MODIFY before the pick. Set_Action clears
        ' the fields at that point, so the picked item loads onto an empty form.
        If CStr(LBL_ACTION.Tag) = "" Or CStr(LBL_ACTION.Tag) = "ADD" Then Set_Action("MODIFY")
        Dim X_Picked As Array = Proc_Item_Help("select ITEM_CD as [Code],ITEM_DESC as [Name],SALE_PRICE as [Price] from FI_ITMMAST order by ITEM_DESC", "", Cmd_MB_Call_Item_Help, "Items", False, False)
        ' Element 0 is the Code column of the query. No result, or an empty code, means nothing
        ' was picked.
        If X_Picked Is Nothing OrElse X_Picked(0).ToString = "" Then Exit Sub
        Fill_Item_Data(X_Picked(0).ToString)
    End Sub

    Private Sub Cmd_MB_Call_Item_Help_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Cmd_MB_Call_Item_Help.KeyPress
        ' Enter on the button acts like a click.
        If e.KeyChar = vbCr Then Cmd_MB_Call_Item_Help_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Enter on a new item's code goes on; otherwise it shows that item, or the list when the
    ''' code is not an item.
    ''' </summary>
    Private Sub TXT_ID_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TXT_ID.KeyPress
        If e.KeyChar <> vbCr Or TXT_ID.Text.Trim = "" Then Exit Sub
        ' OrElse means that in ADD the code is never looked up, so a new code typed there does not
        ' load an existing item. In other modes a failed load opens the item list.
        If CStr(LBL_ACTION.Tag) = "ADD" OrElse Fill_Item_Data(TXT_ID.Text) Then
            XX_SEND_KEY(sender, e)
        Else
            Cmd_MB_Call_Item_Help_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Shows the item's picture from [Application Folder]\Pictures\Items\[item Code].jpg.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        ' The code is trimmed before it is joined in, so " A1 " looks for A1.jpg. An empty code
        ' looks for ".jpg".
        Dim X_File As String = IO.Path.Combine(Application.StartupPath, "Pictures", "Items", TXT_ID.Text.Trim & ".jpg")
        If IO.File.Exists(X_File) = False Then
            Show_Message("Image not found : " & X_File)
            Exit Sub
        End If
        Dim X_Form As New Form With {.Text = TXT_ITEM_DESC.Text, .StartPosition = FormStartPosition.CenterScreen}
        ' Image.FromFile keeps the file open while the image is alive.
        X_Form.Controls.Add(New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .Image = Image.FromFile(X_File)})
        X_Form.ShowDialog()
        X_Form.Dispose()
    End Sub

    ''' <summary>
    ''' The hidden button leads to the price import, as Cmd_Import_Price does.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Cmd_Import_Price_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Imports a sheet of second-language names, matched on the item code or on the item name.
    ''' </summary>
    Private Sub Cmd_Update_Arabic_Name_By_Code_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Update_Arabic_Name_By_Code.Click, Cmd_Update_Arabic_Name_By_Name.Click
        ' Both buttons share this handler. The sender decides whether the key column is ITEM_CD or
        ' ITEM_DESC.
        Dim X_By_Code As Boolean = sender Is Cmd_Update_Arabic_Name_By_Code
        Dim X_Form As New Frm_Import_Standard_Form("Second Language Names", IIf(X_By_Code, "ITEM CODE:C;SECOND NAME:C", "ITEM NAME:C;SECOND NAME:C"), IIf(X_By_Code, "R000001", "Rice") & vbTab & "اسم عربي")
        X_Form.ShowDialog()
        If X_Form.X_Retutn_Value Then
            Dim X_Error As String = "", X_Errors As String = ""
            For I As Integer = 1 To X_Form.fg1.Rows.Count - 1
                ' Unlike the price import, the first blank key cell ends the loop, so rows below a
                ' gap are never read.
                If M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 0) = "" Then Exit For
                ' @P1 gets the second name from column 1 and @P2 the key from column 0. Only the
                ' column name is joined into the text, and it is one of two fixed choices.
                ExecuteSQL_With_Parameters("update FI_ITMMAST set ITEM_DESC_SL=@P1 where " & IIf(X_By_Code, "ITEM_CD", "ITEM_DESC") & "=@P2", X_Error, New List(Of Object) From {
                    M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 1), M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 0)})
                If X_Error.Trim <> "" Then X_Errors = X_Errors & vbCrLf & X_Error
            Next
            ' Errors are joined with a leading line break, which Trim removes before they are
            ' shown.
            Show_Message(IIf(X_Errors = "", "SuccessFully Updated......!", X_Errors.Trim))
        End If
        X_Form.Dispose()
    End Sub

    Private Sub Db_Rate_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Db_Rate.GotFocus
        ' Selecting the whole text on focus lets a typed rate replace the old one.
        Db_Rate.Select(0, Db_Rate.Text.Length)
    End Sub

    ''' <summary>
    ''' Entering the detail goes to the item code first.
    ''' </summary>
    Private Sub GrpBox_Form_Detial_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles GrpBox_Form_Detial.Enter
        ' Focus moves only when both the code and the name are blank, so a half-filled form keeps
        ' the user where they were.
        If TXT_ID.Text.Trim = "" And TXT_ITEM_DESC.Text.Trim = "" Then TXT_ID.Focus()
    End Sub

    ''' <summary>
    ''' A click on the label moves focus to the change-rate combo.
    ''' </summary>
    Private Sub Label7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label7.Click
        cbo_change_rate_allow.Focus()
    End Sub

    Private Sub TS_Menu_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TS_Menu.KeyDown
        ' Down or Enter on the toolbar goes into the detail at the item code.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then TXT_ID.Focus()
    End Sub

    ''' <summary>
    ''' The hidden box is last in the tab order: focus goes round to the item code.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.GotFocus
        TXT_ID.Focus()
    End Sub
#Region "Form events"
    ''' <summary>
    ''' Sets up the form as the menu opens it: the toolbar of the user's rights for the menu, the
    ''' Save / Exit buttons (shaped like the hidden ThinkSoftLib0011), the lists of the combos and
    ''' the location grid. Nothing can be saved until Add, Modify or Delete is chosen.
    ''' </summary>
    Private Sub Frm_Itmmast_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        M_Proc_TS_Menu_Generate(XX_IXBEVO_User_Name, X_Frm_FI_Itmmast_Menu_Name, TS_Menu, XX_POS_Local)
        ' X_Array_TSI is sized to the generated items. Every item gets the same Click handler,
        ' which tells the buttons apart by their Tag.
        ReDim X_Array_TSI(TS_Menu.Items.Count - 1)
        For I As Integer = 0 To TS_Menu.Items.Count - 1
            X_Array_TSI(I) = TS_Menu.Items(I)
            AddHandler X_Array_TSI(I).Click, AddressOf X_TS_Menu_Item_Click
        Next
        Dim X_Captions() As String = {"Save", "Exit"}
        ReDim X_Array_MB_Button(X_Captions.Length - 1)
        For I As Integer = 0 To X_Captions.Length - 1
            X_Array_MB_Button(I) = New ThinkSoftLib001.ThinkSoftLib001
            ' Each new button copies its look from the template button before it gets its own
            ' name, text and tag.
            M_Proc_Transfer_Property_MB_BUTTON(ThinkSoftLib0011, X_Array_MB_Button(I), False)
            X_Array_MB_Button(I).Name = "Cmd_MB_" & X_Captions(I)
            X_Array_MB_Button(I).Text = X_Captions(I)
            ' Tags are upper case ("SAVE", "EXIT").
            X_Array_MB_Button(I).Tag = X_Captions(I).ToUpper
            FlowLayoutPanel1.Controls.Add(X_Array_MB_Button(I))
        Next
        ' Index 0 is Save and index 1 is Exit, following the order of X_Captions.
        AddHandler X_Array_MB_Button(0).Click, AddressOf X_Cmd_MB_Save_Click
        AddHandler X_Array_MB_Button(1).Click, AddressOf X_Cmd_MB_Exit_Click

        X_First_Load_KI = True
        M_Proc_Fill_Combo_Box("FI_GRP_MASTER", CBO_GRP_MASTER, ComboBoxStyle.DropDownList, Nothing)
        M_Proc_Fill_Combo_Box("UNIT_MASTER", Cbo_Unit, ComboBoxStyle.DropDown, Nothing)
        ' Each of these lists shows NAME and holds Code. Check_Data and the save read the code
        ' ("A"/"I", "B"/"N", "N"/"Y") through SelectedValue.
        M_Proc_Fill_Combo_Box("select 'A' as [Code],'Active' as [NAME] union all select 'I','InActive'", Cbo_ACTIVE_INACTIVE, ComboBoxStyle.DropDownList, Nothing)
        M_Proc_Fill_Combo_Box("select 'B' as [Code],'BarCode' as [NAME] union all select 'N','Non-BarCode'", cbo_BAR_CODE_NON_BAR_CODE, ComboBoxStyle.DropDownList, Nothing)
        M_Proc_Fill_Combo_Box("select 'N' as [Code],'No' as [NAME] union all select 'Y','Yes'", cbo_change_rate_allow, ComboBoxStyle.DropDownList, Nothing)
        M_Proc_Fill_Combo_Box("CATEGORY MASTER", Cbo_Type_Of_Item, ComboBoxStyle.DropDownList, Nothing)
        ' These two lists are fixed and start on their first entry. Saving stores their Text, not
        ' an index.
        Cbo_IMEI_Req.Items.AddRange(New Object() {"No", "Yes"})
        Cbo_IMEI_Req.SelectedIndex = 0
        Cbo_TAX_Price_Mode.Items.AddRange(New Object() {"NA", "Inclusive", "Exclusive"})
        Cbo_TAX_Price_Mode.SelectedIndex = 0
        Dim X_Error As String = ""
        ' Only rows with TAX_TEXT "TAX1" or "TAX2" rename the tax captions. If the read fails, the
        ' names stay as designed.
        Dim X_Ds As DataSet = GetDataSet("select TAX_TEXT,TAX_NAME from FI_TAX_NAME", X_Error, "", True)
        If X_Error.Trim = "" Then
            For Each X_Row As DataRow In X_Ds.Tables(0).Rows
                If X_Row("TAX_TEXT").ToString.Trim = "TAX1" Then Txt_TAX1_NAME.Text = X_Row("TAX_NAME").ToString.Trim
                If X_Row("TAX_TEXT").ToString.Trim = "TAX2" Then Txt_TAX2_NAME.Text = X_Row("TAX_NAME").ToString.Trim
            Next
        End If
        lbl_TAX1_NAME_value.Text = Txt_TAX1_NAME.Text
        lbl_TAX2_NAME_value.Text = Txt_TAX2_NAME.Text
        XX_TAX_Country = M_Get_TAX_Country()
        ' The tax message shows when the company has no tax country, or when the country is "NA".
        ' M_Get_TAX_Country also returns "" when its read fails.
        lbl_TAX_Message.Visible = (XX_TAX_Country = "" Or XX_TAX_Country = "NA")
        M_Proc_Format_NumericText(Db_Rate, 99999999, 0, 2, "Rate")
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
        ' Every location is selected with '1' as Check, so a new item starts ticked at all single
        ' locations. Saving finds loc_code by its column name.
        Dim X_Ds As DataSet = GetDataSet("select '1' as [Check],loc_sname as [Location],loc_code from FI_LOC_MASTER where GROUP_YN='N' order by loc_sname", X_Error, "", True)
        ' On a read error the grid keeps whatever it showed before.
        If X_Error.Trim <> "" Then Exit Sub
        FG_Location.DataSource = X_Ds.Tables(0)
        M_Proc_Fg_Beautification(FG_Location, True)
    End Sub

    ''' <summary>
    ''' Puts the form into the mode of the toolbar button (ADD, MODIFY, DELETE, VIEW); HELP picks
    ''' the item to modify, delete or view.
    ''' </summary>
    Private Sub X_TS_Menu_Item_Click(ByVal sender As Object, ByVal e As EventArgs)
        If CStr(CType(sender, ToolStripItem).Tag) = "HELP" Then
            ' Cmd_MB_Call_Item_Help is passed as the sender, so the pick behaves as a press of
            ' that button.
            Cmd_MB_Call_Item_Help_Click(Cmd_MB_Call_Item_Help, e)
            Exit Sub
        End If
        Set_Action(CStr(CType(sender, ToolStripItem).Tag))
    End Sub

    ''' <summary>
    ''' The fields are cleared before the new mode is stored, so no values from the previous item
    ''' carry into the new action.
    ''' </summary>
    Private Sub Set_Action(ByVal X_Action As String)
        Clear_Objects()
        LBL_ACTION.Tag = X_Action
        LBL_ACTION.Text = X_Action
        M_Proc_Set_ADD_MODIFY_DELETE_BUTTONS(X_Action, TS_Menu, GrpBox_Form_Detial, FlowLayoutPanel1, False)
        ' Only ADD reloads the all-ticked location list. The other modes wait for an item to be
        ' picked.
        If X_Action = "ADD" Then
            Fill_Locations()
            TXT_ID.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Empties the entry fields for the next item.
    ''' </summary>
    Private Sub Clear_Objects()
        For Each X_Text As Control In New Control() {TXT_ID, TXT_ITEM_DESC, Cbo_Unit, TXT_ITEM_DESC_SL, Txt_Bar_Code, Txt_Alias_01, Txt_Ingredients}
            X_Text.Text = ""
        Next
        For Each X_Number As NumericUpDown In New NumericUpDown() {DB_ItemID, Db_Rate, db_Item_Cost, db_MIN_STK_LEVEL, db_MAX_STK_LEVEL}
            ' Values are reset to each box's Minimum, not 0, because a NumericUpDown throws when
            ' Value is set below Minimum. The tax and charge boxes are not in this list and keep
            ' their values.
            X_Number.Value = X_Number.Minimum
        Next
        ' With no loaded item, Kept_Value falls back to its defaults, as it does for a new item.
        X_item_ds = Nothing
    End Sub

    ''' <summary>
    ''' The action must be ADD, MODIFY or DELETE; to add or modify, the item needs a name, a unit
    ''' and a group.
    ''' </summary>
    Private Function Check_Data(ByRef X_Result As String, ByVal X_Action As String) As Boolean
        X_Result = ""
        If X_Action <> "ADD" And X_Action <> "MODIFY" And X_Action <> "DELETE" Then
            X_Result = "Please select Add / Modify / Delete.......!"
        ElseIf X_Action <> "DELETE" Then
            ' Messages are added up, so a missing name and a missing unit give two lines in one
            ' message.
            If TXT_ITEM_DESC.Text.Trim = "" Then X_Result = X_Result & "Please enter Description.......!" & vbCrLf
            If Cbo_Unit.Text.Trim = "" Then X_Result = X_Result & "Please enter Unit.......!" & vbCrLf
            ' Joining "" turns a Nothing SelectedValue into "", so an unselected group counts as
            ' blank.
            If (CBO_GRP_MASTER.SelectedValue & "").Trim = "" Then X_Result = X_Result & "Please select Group.......!" & vbCrLf
        End If
        Return X_Result = ""
    End Function

    ''' <summary>
    ''' A value of the loaded item for a column this form has no field for, so that saving keeps
    ''' it; a new item takes the default the menu item form (Frm_FI_Itmmast) starts with.
    ''' </summary>
    Private Function Kept_Value(ByVal X_Column As String, ByVal X_Default As Object) As Object
        If X_item_ds Is Nothing Then Return X_Default
        ' Only row 0 of the loaded item is read. The column must exist in that table, or the Item
        ' lookup throws.
        Dim X_Value As Object = X_item_ds.Tables("FI_ITMMAST").Rows(0).Item(X_Column)
        ' DBNull and blank text both give the default. For example, a null Order_By gives 0, while
        ' a stored 0 is not blank and is kept.
        Return IIf(IsDBNull(X_Value) OrElse X_Value.ToString.Trim = "", X_Default, X_Value)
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
        ' The six extra prices are read once and used both in the item row and in every location
        ' row. Editing an item therefore keeps the prices it already had.
        Dim X_Prices() As Object = {Kept_Value("Dine_IN_Price", 0), Kept_Value("Counter_Price", 0), Kept_Value("Delivery_Price", 0), Kept_Value("Corporate_Price", 0), Kept_Value("Drive_Through_Price", 0), Kept_Value("Staff_Price", 0)}
        Dim X_Values As New Dictionary(Of String, Object) From {
            {"ITEM_CD", TXT_ID.Text.Trim}, {"ITEMID", DB_ItemID.Value}, {"ITEM_DESC", TXT_ITEM_DESC.Text.Trim}, {"UNIT", Cbo_Unit.Text.Trim},
            {"SALE_PRICE", Db_Rate.Value}, {"USER_NAME", XX_IXBEVO_User_Name}, {"ACTIVE_INACTIVE", Cbo_ACTIVE_INACTIVE.SelectedValue & ""},
            {"TYPE_OF_ITEM", Cbo_Type_Of_Item.Text.Trim}, {"BAR_CODE_NON_BAR_CODE", cbo_BAR_CODE_NON_BAR_CODE.SelectedValue & ""},
            {"ALLOW_CHANGE_RATE", cbo_change_rate_allow.SelectedValue & ""}, {"GRP_CD", CBO_GRP_MASTER.SelectedValue & ""}, {"GRP_SNAME", CBO_GRP_MASTER.Text.Trim},
            {"MAKE_TIME", Kept_Value("MAKE_TIME", 0)}, {"SERVICE_PROVIDER_REQUIRE", Kept_Value("SERVICE_PROVIDER_REQUIRE", "No")},
            {"Dine_IN_Price", X_Prices(0)}, {"Counter_Price", X_Prices(1)}, {"Delivery_Price", X_Prices(2)}, {"Corporate_Price", X_Prices(3)},
            {"Drive_Through_Price", X_Prices(4)}, {"Staff_Price", X_Prices(5)},
            {"Product_Mode", Kept_Value("Product_Mode", "Single")}, {"ITEM_DESC_SL", TXT_ITEM_DESC_SL.Text.Trim},
            {"Order_By", Kept_Value("Order_By", 0)}, {"BarCode", Txt_Bar_Code.Text.Trim}, {"Single_Inventory_Item", Kept_Value("Single_Inventory_Item", "No")},
            {"item_cost", db_Item_Cost.Value}, {"IMEI_Req", Cbo_IMEI_Req.Text.Trim}, {"Change_Name_Allow", Kept_Value("Change_Name_Allow", "No")},
            {"KOT_Display_At_Station_ID", Kept_Value("KOT_Display_At_Station_ID", 0)}, {"Ingredients", Txt_Ingredients.Text.Trim},
            {"Food_Dept_Name", Kept_Value("Food_Dept_NameX", "")}, {"Allow_KOT_Void_Time", Kept_Value("Allow_KOT_Void_Time", 0)},
            {"TAX1", db_TAX1.Value}, {"TAX2", db_TAX2.Value}, {"TAX_Price_Mode", Cbo_TAX_Price_Mode.Text.Trim}, {"MC_PER", db_MC_PER.Value}, {"SC_PER", db_SC_PER.Value},
            {"Max_Allow_Discount_Per", Db_Max_Allow_Discount_Per.Value}, {"Veg_Non_Veg", Kept_Value("Veg_Non_Veg", "Vegetarian")},
            {"Handle_Inventory", Kept_Value("Handle_Inventory", "0")}, {"MIN_STK_LEVEL", db_MIN_STK_LEVEL.Value}, {"MAX_STK_LEVEL", db_MAX_STK_LEVEL.Value}}
        ' Columns are added with no type, so each one holds text. Keys and Values of a Dictionary
        ' enumerate in the same order, which puts each value under its own column.
        For Each X_Pair In X_Values
            X_Item.Columns.Add(X_Pair.Key)
        Next
        X_Item.Rows.Add(X_Values.Values.ToArray)

        Dim X_Location As DataTable = X_DataSet.Tables.Add("FI_ITMMAST_LOCATION")
        For Each X_Column As String In {"SELECTED", "LOC_CODE", "ITEM_CD", "SALE_PRICE", "Dine_IN_Price", "Counter_Price", "Delivery_Price", "Corporate_Price", "Drive_Through_Price", "Staff_Price", "ACTIVE_INACTIVE"}
            X_Location.Columns.Add(X_Column)
        Next
        For I As Integer = 1 To FG_Location.Rows.Count - 1
            ' A tick shows as "1" or as "True" from a check column, and anything else saves as
            ' "0". Each location row gets the same sale price from Db_Rate, the kept prices and
            ' ACTIVE_INACTIVE "1".
            X_Location.Rows.Add(IIf(FG_Location(I, 1) & "" = "1" Or FG_Location(I, 1) & "" = "True", "1", "0"), FG_Location(I, FG_Location.Cols.IndexOf("loc_code")) & "", TXT_ID.Text.Trim, Db_Rate.Value,
                                X_Prices(0), X_Prices(1), X_Prices(2), X_Prices(3), X_Prices(4), X_Prices(5), "1")
        Next

        Dim X_Link As DataTable = X_DataSet.Tables.Add("FI_ITMMAST_LINK_IXBEVO_ITMMAST")
        For Each X_Column As String In {"ITEM_CD", "IXBEVO_ITEM_CD", "CONVERSION_FACTOR", "Deduct_BOM_Y_N"}
            X_Link.Columns.Add(X_Column)
        Next
        With fg_FI_ITMMAST_LINK_IXBEVO_ITMMAST
            For I As Integer = 1 To .Rows.Count - 1
                ' The check "> 0" passes only when the IXBEVO_ITEM_CD column exists and is not
                ' column 0. Rows with a blank linked code are left out, and a blank
                ' CONVERSION_FACTOR becomes 0 through Val.
                If .Cols.IndexOf("IXBEVO_ITEM_CD") > 0 AndAlso (.Item(I, .Cols.IndexOf("IXBEVO_ITEM_CD")) & "").Trim <> "" Then
                    X_Link.Rows.Add(TXT_ID.Text.Trim, .Item(I, .Cols.IndexOf("IXBEVO_ITEM_CD")) & "", Val(.Item(I, .Cols.IndexOf("CONVERSION_FACTOR")) & ""), .Item(I, .Cols.IndexOf("Deduct_BOM_Y_N")) & "")
                End If
            Next
        End With
        Return X_DataSet
    End Function

    ''' <summary>
    ''' Checks the form with Check_Data and saves it under the action held in LBL_ACTION.Tag
    ''' through M_Proc_Transaction_FI_Itmmast, as Frm_FI_Itmmast saves. Returns False if the check
    ''' or the transaction fails, with the message in X_Result.
    ''' </summary>
    Private Function Save_Data(ByRef X_Result As String) As Boolean
        If Check_Data(X_Result, CStr(LBL_ACTION.Tag)) = False Then Return False
        Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        ' The dataset goes to the transaction through M_Proc_DataTable_XML, together with the mode
        ' from the tag. On failure the fields are kept, so they can be corrected and saved again.
        If X_Trans.M_Proc_Transaction_FI_Itmmast(M_Proc_DataTable_XML(Create_DataSet_For_Saving_Data()), CStr(LBL_ACTION.Tag), X_Result, XX_POS_Local) = False Then Return False
        ' The transaction's own message is shown. The fields are then cleared, but the mode stays
        ' as it was.
        MsgBox(X_Result, MsgBoxStyle.Information)
        Clear_Objects()
        Return True
    End Function

    ''' <summary>
    ''' Saves the form under the chosen action; a deletion is asked for first.
    ''' </summary>
    Private Sub X_Cmd_MB_Save_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim X_Result As String = ""
        If CStr(LBL_ACTION.Tag) = "DELETE" Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to delete item : " & TXT_ITEM_DESC.Text.Trim & "  ......?", "YesNo", True)
            X_MsgBox.ShowDialog()
            ' Only a Yes answer goes on to delete. Any other answer leaves the form as it was.
            Dim X_Yes As Boolean = (X_MsgBox.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES)
            X_MsgBox.Dispose()
            If X_Yes = False Then Exit Sub
        End If
        ' After a save other than ADD, Set_Action resets the same mode, clearing the form for the
        ' next pick. In ADD, Save_Data has already cleared the fields and the tag stays ADD, so
        ' the next item can be typed straight away.
        If Save_Data(X_Result) = False Then
            Show_Message(X_Result)
        ElseIf CStr(LBL_ACTION.Tag) <> "ADD" Then
            Set_Action(CStr(LBL_ACTION.Tag))
        End If
    End Sub

    Private Sub X_Cmd_MB_Exit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub
#End Region

End Class
