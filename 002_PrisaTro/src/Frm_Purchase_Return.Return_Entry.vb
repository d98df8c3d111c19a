' Records a purchase return against a supplier and posts it as one document. Load reads the
' location's return settings and builds the line grid over an in-memory table. Items come from a
' typed code or a pick list and are written straight into that table. Calc_Totals then recomputes
' line amounts, discount, VAT and totals after every edit, and Save rebuilds them once more before
' sending them as header and detail rows in an XML dataset. Two flags coordinate the event
' handlers: XX_Start_Load_Screen silences them while the form is being built, and XX_Step_Next
' stops the discount percentage and amount from re-triggering each other.
Partial Class Frm_Purchase_Return
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The lines of the purchase return, shown in Fg1: item, description, unit, location, quantity,
    ''' rate, VAT percentage and amount, the line amount without VAT. The last row stays blank for
    ''' the next item.
    ''' </summary>
    Dim X_Lines As New DataTable("SALE_DETAIL")
    ''' <summary>
    ''' The location's VAT percentage (FI_Company_MASTER.TAX_Per), a new line's default.
    ''' </summary>
    Dim XX_TAX_Per As Decimal

    ''' <summary>
    ''' The connection arguments as the back-office menu passes them to its forms; the purchase is
    ''' posted for the user who is logged in, at the location's purchase-return settings.
    ''' </summary>
    Public Sub New(ByVal X_POS_Local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String)
        InitializeComponent()
        XX_POS_Local = X_POS_Local
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_Loc_Code = X_Loc_Code
    End Sub

    ''' <summary>
    ''' Reads the location's purchase-return settings (FI_POS_LOC_TO_IXBEVO_LOC_LINK), fills the
    ''' lists, lays out the line grid and adds the Save and Exit buttons.
    ''' </summary>
    Private Sub Frm_Purchase_Return_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Set first so that Calc_Totals and the date check do nothing while the combos and date
        ' below are being filled, since their change events fire before the grid table exists.
        XX_Start_Load_Screen = True
        Dim X_Trans As New PrisaTroTrans(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Error As String = ""
        ' The codes for the return's document template, the credit account, currency, cost centre
        ' and branch all come from one row keyed by the POS location. The inventory location's
        ' short name and the company VAT rate are pulled in the same query by sub-selects. When no
        ' row is found, they all stay blank or zero, and Save later refuses with the settings
        ' message.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select Purchase_Return_Template_Code,Credit_to_PURCHASE_RETURN,curr_code_PURCHASE_RETURN,Conv_Fac_PURCHASE_RETURN,COST_CODE_PURCHASE_RETURN,Branch_code_PURCHASE_RETURN,(select loc_sname from loc_master where loc_code=a.Ixbevo_Loc_Code_PURCHASE_RETURN) as [LOC_SNAME],(select TAX_Per from FI_Company_MASTER where loc_code=a.POS_LOC_CODE) as [TAX_Per] from FI_POS_LOC_TO_IXBEVO_LOC_LINK a where POS_LOC_CODE=@P1", X_Error, New List(Of Object) From {XX_Loc_Code})
        If X_Ds IsNot Nothing AndAlso X_Ds.Tables(0).Rows.Count > 0 Then
            With X_Ds.Tables(0).Rows(0)
                XX_Doc_Code = .Item("Purchase_Return_Template_Code").ToString.Trim
                XX_Credit_to_PURCHASE_RETURN = .Item("Credit_to_PURCHASE_RETURN").ToString.Trim
                XX_curr_code_PURCHASE = .Item("curr_code_PURCHASE_RETURN").ToString.Trim
                ' Val of a blank or non-numeric value is 0, and Math.Max lifts it to 1, so the
                ' foreign-to-basic conversion never zeroes the basic-currency total; a stored
                ' factor of 3.5 stays 3.5.
                DbCurrConvFac.Value = Math.Max(Val(.Item("Conv_Fac_PURCHASE_RETURN").ToString), 1)
                XX_Cost_Code_Purchase = .Item("COST_CODE_PURCHASE_RETURN").ToString.Trim
                XX_Branch_Code_Purchase = .Item("Branch_code_PURCHASE_RETURN").ToString.Trim
                X_User_Default_Inventory_Loc_Sname_PUR = .Item("LOC_SNAME").ToString.Trim
                XX_TAX_Per = Val(.Item("TAX_Per").ToString)
            End With
        End If
        LBL_Template_Type.Text = XX_Doc_Code
        LBL_ACTION.Text = "ADD"
        txtGiRefDate.CustomFormat = "dd-MMM-yyyy"
        txtGiRefDate.Value = Today
        M_Proc_Fill_Combo_Box("select PARTY_CD as [Code],PARTY_NM as [NAME] from PTMAST where ACC_TYPE='CREDITOR' and (Active_InActive<>'I' or Active_InActive is null) order by PARTY_NM", Cbo_Party, ComboBoxStyle.DropDown, Nothing)
        Cbo_Party.SelectedIndex = -1
        Cbo_VAT_Option.Items.AddRange(New Object() {"ZERO VAT", "VAT"})
        Cbo_VAT_Option.SelectedIndex = 0
        Cbo_Price_Inclusive_TAX.Items.AddRange(New Object() {"No", "Yes"})
        Cbo_Price_Inclusive_TAX.SelectedIndex = 0
        Cbo_Help_ON.Items.AddRange(New Object() {"Item Name", "Item Code"})
        Cbo_Help_ON.SelectedIndex = 0
        ' The four totals boxes show two decimals, matching the rounding to 2 places done in
        ' Calc_Totals.
        For Each X_Number As NumericUpDown In New NumericUpDown() {FpDiscountAmt, DB_Total_Amount_Without_VAT, DB_Total_VAT_Amount, DB_SP_TOTAL_AMOUNT_WITH_VAT}
            X_Number.DecimalPlaces = 2
        Next

        ' The column names here are the ones Fill_Item, Calc_Totals, the Select filters in Save
        ' and the grid captions below all refer to, so renaming one means changing every use.
        For Each X_Column As String In {"ITEM_CD", "ITEM_DESC", "UNIT", "LOC_SNAME"}
            X_Lines.Columns.Add(X_Column, GetType(String))
        Next
        For Each X_Column As String In {"QTY", "RATE", "VAT_PER", "AMOUNT"}
            X_Lines.Columns.Add(X_Column, GetType(Decimal))
        Next
        ' The single blank row is where the first item is entered; Fill_Item adds a new blank row
        ' each time the last one receives an item.
        X_Lines.Rows.Add()
        Fg1.DataSource = X_Lines
        For Each X_Caption As String() In {({"ITEM_CD", "Item Code"}), ({"ITEM_DESC", "Description"}), ({"UNIT", "Unit"}), ({"LOC_SNAME", "Location"}), ({"QTY", "Qty"}), ({"RATE", "Rate"}), ({"VAT_PER", "VAT %"}), ({"AMOUNT", "Amount"})}
            Fg1.Cols(X_Caption(0)).Caption = X_Caption(1)
        Next
        Fg1.Cols("ITEM_DESC").Width = 200
        ' Description, unit and amount are filled by code only. Amount is recalculated from
        ' quantity, rate and VAT, so a typed value would be overwritten anyway.
        Fg1.Cols("ITEM_DESC").AllowEditing = False
        Fg1.Cols("UNIT").AllowEditing = False
        Fg1.Cols("AMOUNT").AllowEditing = False
        ' Turns the location column into a drop-down fed from the location master, so a line can
        ' be moved to another store than the default one.
        M_Proc_Fill_Combo_Box_FOR_FGrid("LOC_MASTER", Fg1, Fg1.Cols.IndexOf("LOC_SNAME"), "")

        Dim X_Captions() As String = {"Save", "Exit"}
        ReDim X_Array_MB_Button(X_Captions.Length - 1)
        For I As Integer = 0 To X_Captions.Length - 1
            ' Each button's Tag is its caption upper-cased; the Click handlers are wired by array
            ' position, index 0 to Save and index 1 to Exit, so changing the caption order changes
            ' which handler each button gets.
            X_Array_MB_Button(I) = New ThinkSoftLib001.ThinkSoftLib001 With {.Name = "Cmd_MB_" & X_Captions(I), .Text = X_Captions(I), .Tag = X_Captions(I).ToUpper, .Size = New Size(100, 28)}
            FlowLayoutPanel1.Controls.Add(X_Array_MB_Button(I))
        Next
        AddHandler X_Array_MB_Button(0).Click, AddressOf X_Cmd_MB_Save_Click
        AddHandler X_Array_MB_Button(1).Click, AddressOf X_Cmd_MB_Exit_Click
        ' From here on, change events recalculate normally.
        XX_Start_Load_Screen = False
    End Sub

    ''' <summary>
    ''' Puts the stock item with this code on the grid row, at the location's store and its
    ''' average cost; False when there is no such item.
    ''' </summary>
    Private Function Fill_Item(ByVal X_Row As Integer, ByVal X_Item_Cd As String) As Boolean
        Dim X_Error As String = ""
        ' Only an exact item code match is accepted; no row, or a failed query returning Nothing,
        ' makes the caller fall back to the pick list.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select ITEM_CD,ITEM_DESC,UNIT,AVG_COST from ITMMAST where ITEM_CD=@P1", X_Error, New List(Of Object) From {X_Item_Cd.Trim})
        If X_Ds Is Nothing OrElse X_Ds.Tables(0).Rows.Count = 0 Then Return False
        ' Grid rows include the fixed header rows, so subtracting Rows.Fixed gives the position in
        ' the table's DefaultView; for example, grid row 1 with one fixed row is view row 0.
        Dim X_Line As DataRow = X_Lines.DefaultView(X_Row - Fg1.Rows.Fixed).Row
        X_Line("ITEM_CD") = X_Ds.Tables(0).Rows(0)("ITEM_CD").ToString.Trim
        X_Line("ITEM_DESC") = X_Ds.Tables(0).Rows(0)("ITEM_DESC").ToString.Trim
        X_Line("UNIT") = X_Ds.Tables(0).Rows(0)("UNIT").ToString.Trim
        ' Location, quantity, rate and VAT are only defaulted when empty, so re-entering an item
        ' on a row keeps what the user already typed there; a new row starts at quantity 1, the
        ' item's average cost and the location VAT rate.
        If X_Line("LOC_SNAME").ToString = "" Then X_Line("LOC_SNAME") = X_User_Default_Inventory_Loc_Sname_PUR
        If IsDBNull(X_Line("QTY")) Then X_Line("QTY") = 1
        If IsDBNull(X_Line("RATE")) Then X_Line("RATE") = Val(X_Ds.Tables(0).Rows(0)("AVG_COST").ToString)
        If IsDBNull(X_Line("VAT_PER")) Then X_Line("VAT_PER") = XX_TAX_Per
        ' Keeps exactly one empty line at the bottom: a new blank row is added only when the last
        ' row has just received an item.
        If X_Lines.Rows(X_Lines.Rows.Count - 1)("ITEM_CD").ToString <> "" Then X_Lines.Rows.Add()
        Calc_Totals()
        Return True
    End Function

    ''' <summary>
    ''' Picks a stock item from the list, by name or by code as Help On says, for the grid row.
    ''' </summary>
    Private Sub Item_Help(ByVal X_Row As Integer, ByVal X_Filter As String)
        Dim X_By_Name As Boolean = (Cbo_Help_ON.Text = "Item Name")
        ' The pick list is opened over the grid with an optional filter text; the result is
        ' treated as an array of selected values whose first element is blank when nothing was
        ' chosen.
        Dim X_Picked As Array = Proc_Item_Help("", X_Filter, Fg1, "Items", True, X_By_Name)
        If X_Picked Is Nothing OrElse X_Picked(0).ToString = "" Then Exit Sub
        ' The element used as the item code depends on the Help On choice, so the two search modes
        ' read the code from different positions of the returned array.
        Fill_Item(X_Row, X_Picked(IIf(X_By_Name, 1, 0)).ToString)
    End Sub

    ''' <summary>
    ''' The line amounts and the totals: each line's amount without VAT (a price inclusive of VAT
    ''' has its VAT taken out), the discount on their sum, VAT on what is left, and the total.
    ''' </summary>
    Private Sub Calc_Totals()
        ' Skipped during Load, when the combos' initial SelectedIndex settings raise their change
        ' events.
        If XX_Start_Load_Screen Then Exit Sub
        Dim X_VAT As Boolean = (Cbo_VAT_Option.Text = "VAT")
        Dim X_Total As Decimal = 0, X_Total_VAT As Decimal = 0
        For Each X_Line As DataRow In X_Lines.Rows
            ' Rows with no item code, such as the trailing blank row, and deleted rows add nothing
            ' to the totals.
            If X_Line.RowState = DataRowState.Deleted OrElse X_Line("ITEM_CD").ToString = "" Then Continue For
            ' With ZERO VAT chosen every line is taken at 0%, whatever VAT_PER holds; the column
            ' keeps its value so switching back restores it.
            Dim X_Per As Decimal = IIf(X_VAT, Val(X_Line("VAT_PER").ToString), 0)
            Dim X_Gross As Decimal = Val(X_Line("QTY").ToString) * Val(X_Line("RATE").ToString)
            ' For inclusive prices the VAT is divided out: 2 × 105 at 5% gives 210 × 100 / 105 =
            ' 200. With "No" the amount is simply 210. The result is rounded to 2 places per line.
            X_Line("AMOUNT") = Math.Round(IIf(Cbo_Price_Inclusive_TAX.Text = "Yes", X_Gross * 100 / (100 + X_Per), X_Gross), 2)
            X_Total = X_Total + X_Line("AMOUNT")
            X_Total_VAT = X_Total_VAT + X_Line("AMOUNT") * X_Per / 100
        Next
        ' The undiscounted sum is kept as the base that FpDiscountAmt_ValueChanged divides by when
        ' the user types an amount instead of a percentage.
        XX_Take_Basic_Amount_Without_Discount = X_Total
        ' Raised around the assignment so FpDiscountAmt_ValueChanged ignores this programmatic
        ' change instead of recomputing the percentage and calling back in here.
        XX_Step_Next = True
        ' The discount follows the percentage, capped at the control's Maximum because a
        ' NumericUpDown throws when given a value above it.
        FpDiscountAmt.Value = Math.Min(Math.Round(X_Total * FpDbDiscount.Value / 100, 2), FpDiscountAmt.Maximum)
        XX_Step_Next = False
        ' VAT is reduced in the same proportion as the discount: lines totalling 200 with VAT 10
        ' and a 10% discount of 20 give VAT 10 × 180 / 200 = 9, net 180 and a total of 189. The
        ' zero check avoids dividing by zero on an empty return.
        If X_Total <> 0 Then X_Total_VAT = X_Total_VAT * (X_Total - FpDiscountAmt.Value) / X_Total
        DB_Total_Amount_Without_VAT.Value = X_Total - FpDiscountAmt.Value
        DB_Total_VAT_Amount.Value = Math.Round(X_Total_VAT, 2)
        DB_SP_TOTAL_AMOUNT_WITH_VAT.Value = DB_Total_Amount_Without_VAT.Value + DB_Total_VAT_Amount.Value
        TotalValDisplay.Value = DB_SP_TOTAL_AMOUNT_WITH_VAT.Value
        ' The basic-currency figure is the document total times the conversion factor read at
        ' load.
        DbBasic_Currency_Amount.Value = TotalValDisplay.Value * DbCurrConvFac.Value
    End Sub

    ''' <summary>
    ''' Posts the purchase return through 003's posting (M_Proc_Transactions_Sale, type PR): the
    ''' supplier is debited, the location's purchase-return account credited and the stock of the
    ''' lines taken out.
    ''' </summary>
    Private Sub X_Cmd_MB_Save_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim X_Result As String = ""
        ' Totals are rebuilt first, so the header and line amounts sent below match the current
        ' grid even if no key event ran after the last edit.
        Calc_Totals()
        If Cbo_Party.Text.Trim = "" Then X_Result = X_Result & "Please select Supplier.......!" & vbCrLf
        If XX_Doc_Code = "" Then X_Result = X_Result & "Purchase return settings not found for location : " & XX_Loc_Code & vbCrLf
        ' QTY > 0 also excludes lines whose quantity is empty, so a return needs at least one item
        ' with a positive quantity.
        If X_Lines.Select("ITEM_CD <> '' and QTY > 0").Length = 0 Then X_Result = X_Result & "Please enter Items.......!" & vbCrLf
        If X_Result <> "" Then
            Show_Message(X_Result)
            Exit Sub
        End If
        Dim X_Trans As New VelriTia.Transactions(XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Ds As DataSet = Nothing
        ' Afterwards X_Ds is used as holding empty SALE_HEADER and SALE_DETAIL tables in the
        ' layout the posting expects; the file paths point into the user's temp folder.
        X_Trans.M_Proc_Sale_Transaction_XML_Template("", "", False, IO.Path.Combine(IO.Path.GetTempPath, "PURCHASE_RETURN.xml"), IO.Path.Combine(IO.Path.GetTempPath, "PURCHASE_RETURN.xsd"), X_Ds, "PURCHASE_RETURN")
        Dim X_Error As String = ""
        ' Cost centre, branch and credit account are stored as codes in the settings, but the
        ' header takes their names, so all three are looked up in one query.
        Dim X_Names As DataSet = GetDataSet_With_Parameters("select (select cost_sname from COSTCENTER_MASTER where cost_code=@P1) as [COST_SNAME],(select branch_sname from TBL_BRANCH_MASTER where branch_code=@P2) as [BRANCH_SNAME],(select party_nm from PTMAST where party_cd=@P3) as [DEBIT_CREDIT_NAME]", X_Error, New List(Of Object) From {XX_Cost_Code_Purchase, XX_Branch_Code_Purchase, XX_Credit_to_PURCHASE_RETURN})
        Dim X_Header As DataRow = X_Ds.Tables("SALE_HEADER").NewRow
        For Each X_Column As String In {"COST_SNAME", "BRANCH_SNAME", "DEBIT_CREDIT_NAME"}
            X_Header(X_Column) = X_Names.Tables(0).Rows(0)(X_Column).ToString.Trim
        Next
        X_Header("DEVICE_ID") = My.Computer.Name
        X_Header("REQUEST") = "PURCHASE RETURN"
        X_Header("TTYPE_CD") = XX_Doc_Code
        ' Type PR marks the document as a purchase return for the posting; TTYPE_CD carries the
        ' location's template code read at load.
        X_Header("TYPE") = "PR"
        X_Header("REF_NO") = txtGiRefno.Text.Trim
        ' The due date is the reference date, consistent with the zero due-period days and credit
        ' payment type set below.
        X_Header("REF_DATE") = txtGiRefDate.Value.Date
        X_Header("DUE_DATE") = txtGiRefDate.Value.Date
        X_Header("PARTY_NM") = Cbo_Party.Text.Trim
        X_Header("CURRENCY_SHORT_NAME") = XX_curr_code_PURCHASE
        X_Header("CURR_CONV_FAC") = DbCurrConvFac.Value
        X_Header("DISCOUNT") = FpDbDiscount.Value
        X_Header("DISCOUNT_AMOUNT") = FpDiscountAmt.Value
        X_Header("REMARK") = fpTxtRemark.Text.Trim
        X_Header("EXTR_RATE_MULTIPAL") = 1
        X_Header("TOTAL_VALUE") = TotalValDisplay.Value
        X_Header("TOTAL_VALUE_BASIC_CURRENCY") = DbBasic_Currency_Amount.Value
        X_Header("PAY_CASH_BANK_AMOUNT") = 0
        X_Header("CLEARED_AMOUNT") = 0
        X_Header("DUE_PERIOD_DAYS") = 0
        X_Header("SALEPER_NAME") = "Default"
        X_Header("SALE_EXE_COMM_PER") = 0
        X_Header("SALE_EXE_COMM_AMT") = 0
        X_Header("USER_NAME") = XX_IXBEVO_User_Name
        X_Header("PAY_TYPE") = "Credit"
        X_Header("PAY_CASH_BANK") = "None"
        X_Header("POST") = "N"
        X_Header("OPTICAL_REGULAR") = "Regular"
        X_Header("OTHER_CHARGE") = 0
        X_Header("BUYERPO_AND_DATE") = TxtLPONo.Text.Trim
        X_Header("COURIER_CODE") = "None"
        X_Header("W_R") = "R"
        X_Header("GST_AMT") = DB_Total_VAT_Amount.Value
        X_Header("GST_AMT_SETTLE") = DB_Total_VAT_Amount.Value
        X_Header("GST_AMT2") = 0
        X_Header("PRINT_DISCOUNT_Y_N") = "Y"
        X_Header("VAT_OPTION") = Cbo_VAT_Option.Text
        X_Header("Loyalty_Points_H") = 0
        X_Header("Party_Ref_no") = TxtPartyRefNo.Text.Trim
        ' Any string column not set above gets an empty string instead of DBNull, so every header
        ' column is filled before the row is added.
        For Each X_Column As DataColumn In X_Ds.Tables("SALE_HEADER").Columns
            If IsDBNull(X_Header(X_Column)) AndAlso X_Column.DataType Is GetType(String) Then X_Header(X_Column) = ""
        Next
        X_Ds.Tables("SALE_HEADER").Rows.Add(X_Header)
        Dim X_Record_No As Integer = 0
        ' The same filter as the validation, so only lines with an item and a positive quantity
        ' are numbered and posted; record numbers run 1, 2, 3 in grid order.
        For Each X_Line As DataRow In X_Lines.Select("ITEM_CD <> '' and QTY > 0")
            X_Record_No += 1
            Dim X_Per As Decimal = IIf(Cbo_VAT_Option.Text = "VAT", Val(X_Line("VAT_PER").ToString), 0)
            ' Values are passed by position and must follow SALE_DETAIL's column order. The
            ' per-unit net rate is AMOUNT / QTY, safe because QTY > 0 here: 200 / 2 = 100. The
            ' line VAT is the amount times the percentage, rounded to 2 places.
            X_Ds.Tables("SALE_DETAIL").Rows.Add(X_Line("ITEM_CD"), X_Record_No, X_Line("LOC_SNAME"), X_Line("QTY"), 1, X_Line("UNIT"), 1, X_Line("RATE"), X_Line("ITEM_DESC"), "",
                                                X_Line("AMOUNT") / X_Line("QTY"), X_Per, Math.Round(X_Line("AMOUNT") * X_Per / 100, 2), 0, 0, Cbo_Price_Inclusive_TAX.Text, "", 0, 0, 0)
        Next
        Dim X_Ref_No As String = ""
        ' The whole dataset goes as XML together with the machine name, local IP and MAC address.
        ' On success X_Ref_No receives the new document number, on failure X_Result carries the
        ' message and the entry is kept for correction.
        If X_Trans.M_Proc_Transactions_Sale("ADD", X_Ds.GetXml(), My.Computer.Name, M_Proc_Get_Local_IP(), GetMacAddress(), XX_IXBEVO_User_Name, X_Ref_No, X_Result) = False Then
            Show_Message(X_Result)
            Exit Sub
        End If
        Show_Message("SuccessFully Saved......! Document Number : " & X_Ref_No)
        ' After a successful save the grid is reset to one blank line and the references and
        ' discount are cleared. The supplier, date, VAT options and location stay for the next
        ' return.
        X_Lines.Rows.Clear()
        X_Lines.Rows.Add()
        txtGiRefno.Text = ""
        TxtPartyRefNo.Text = ""
        FpDbDiscount.Value = 0
        Calc_Totals()
    End Sub

    Private Sub X_Cmd_MB_Exit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switching VAT on or off, or between inclusive and exclusive prices, changes every line
    ''' amount, so totals are redone at once.
    ''' </summary>
    Private Sub Cbo_Price_Inclusive_TAX_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbo_Price_Inclusive_TAX.SelectedIndexChanged, Cbo_VAT_Option.SelectedIndexChanged
        Calc_Totals()
    End Sub

    ''' <summary>
    ''' A new supplier under the name typed in the supplier box (or asked for), created through
    ''' 003's supplier entry and selected.
    ''' </summary>
    Private Sub Cmd_Create_Modify_Supplier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Create_Modify_Supplier.Click
        Dim X_Input As New Frm_Key_Board_INPUT("Supplier", "Supplier Name", Me, False, Cbo_Party.Text)
        X_Input.ShowDialog()
        Dim X_Name As String = X_Input.Txt_input.Text.Trim
        X_Input.Dispose()
        ' A blank name or one already in the supplier list creates nothing, which keeps duplicate
        ' supplier names out.
        If X_Name = "" Or Cbo_Party.FindStringExact(X_Name) >= 0 Then Exit Sub
        Dim X_Trans As New VelriTia.Transactions(XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        ' The new supplier is created as an active creditor, with currency and branch taken from
        ' the location's purchase-return settings and placeholder city and country. The blank code
        ' and code_gen_by "S" leave the code to be generated.
        Dim X_Supplier As New VelriTia.model_Customer_Supplier With {.party_Cd = "", .party_nm = X_Name, .acc_type = "CREDITOR", .active_InActive = "A", .code_gen_by = "S",
            .city = "-", .country = "-", .curr_code = XX_curr_code_PURCHASE, .branch_code = XX_Branch_Code_Purchase, .for_acc_code_desc = "CREDITORS", .cust_grp_Name = "COMMON",
            .hidden = "No", .user_name = XX_IXBEVO_User_Name, .dob = Today, .op_date = Today}
        Dim X_Result As String = ""
        X_Trans.M_Proc_AMD_Customer_Supplier("ADD", Newtonsoft.Json.JsonConvert.SerializeObject(X_Supplier), My.Computer.Name, M_Proc_Get_Local_IP(), GetMacAddress(), XX_IXBEVO_User_Name, X_Result)
        Show_Message(X_Result)
        ' The list is reloaded so that the new supplier is in it before its name is put into the
        ' box.
        M_Proc_Fill_Combo_Box("select PARTY_CD as [Code],PARTY_NM as [NAME] from PTMAST where ACC_TYPE='CREDITOR' and (Active_InActive<>'I' or Active_InActive is null) order by PARTY_NM", Cbo_Party, ComboBoxStyle.DropDown, Nothing)
        Cbo_Party.Text = X_Name
    End Sub

    Private Sub Cmd_Delete_Row_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Delete_Row.Click
        ' Nothing happens on a header row or on the last view row, which is the blank entry row.
        If Fg1.Row < Fg1.Rows.Fixed OrElse Fg1.Row - Fg1.Rows.Fixed >= X_Lines.DefaultView.Count - 1 Then Exit Sub
        X_Lines.DefaultView(Fg1.Row - Fg1.Rows.Fixed).Row.Delete()
        ' AcceptChanges removes the deleted row from the table, so view positions keep matching
        ' grid rows for later row-to-line mapping.
        X_Lines.AcceptChanges()
        Calc_Totals()
    End Sub

    Private Sub Cmd_Item_Help_Touch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Item_Help_Touch.Click
        ' With no row selected (Row below the fixed rows) the pick list fills the first data row.
        Item_Help(Math.Max(Fg1.Row, Fg1.Rows.Fixed), "")
    End Sub

    ''' <summary>
    ''' The buttons beside the date move it a day back or on.
    ''' </summary>
    Private Sub Cmd_Minus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Minus.Click
        txtGiRefDate.Value = txtGiRefDate.Value.AddDays(-1)
    End Sub

    Private Sub Cmd_Plus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Plus.Click
        txtGiRefDate.Value = txtGiRefDate.Value.AddDays(1)
    End Sub

    ''' <summary>
    ''' A click in the item column of a row without an item opens the item list.
    ''' </summary>
    Private Sub Fg1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Fg1.Click
        ' An empty description is taken to mean the row has no item yet, so clicking a filled
        ' row's code or description does not reopen the list.
        If Fg1.Row >= Fg1.Rows.Fixed AndAlso (Fg1.Col = Fg1.Cols.IndexOf("ITEM_CD") Or Fg1.Col = Fg1.Cols.IndexOf("ITEM_DESC")) AndAlso (Fg1(Fg1.Row, "ITEM_DESC") & "") = "" Then Item_Help(Fg1.Row, "")
    End Sub

    ''' <summary>
    ''' Enter on an item code brings the item; a code that is not an item opens the list filtered
    ''' by it.
    ''' </summary>
    Private Sub Fg1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Fg1.KeyPress
        If e.KeyChar <> vbCr Or Fg1.Row < Fg1.Rows.Fixed Or Fg1.Col <> Fg1.Cols.IndexOf("ITEM_CD") Then Exit Sub
        Dim X_Code As String = (Fg1(Fg1.Row, "ITEM_CD") & "").Trim
        ' A typed code that matches an item is taken as is; otherwise the code, or an empty filter
        ' when nothing was typed, is handed to the pick list as its search text.
        If X_Code <> "" AndAlso Fill_Item(Fg1.Row, X_Code) Then Exit Sub
        Item_Help(Fg1.Row, X_Code)
    End Sub

    ''' <summary>
    ''' Typing a quantity, rate or VAT percentage updates the amounts at once.
    ''' </summary>
    Private Sub Fg1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Fg1.KeyUp
        ' Fires on every key release in the grid, so amounts follow the typing without waiting for
        ' the cell edit to end.
        Calc_Totals()
    End Sub

    ''' <summary>
    ''' The discount percentage and amount follow each other; either one updates the totals.
    ''' </summary>
    Private Sub FpDbDiscount_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FpDbDiscount.ValueChanged, FpDbDiscount.LostFocus
        ' Ignored while XX_Step_Next is set, so the percentage written back from an amount does
        ' not start a second round.
        If XX_Step_Next = False Then Calc_Totals()
    End Sub

    Private Sub FpDiscountAmt_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FpDiscountAmt.ValueChanged, FpDiscountAmt.LostFocus
        ' A zero base would mean division by zero and there is nothing to discount, so the amount
        ' is not turned into a percentage then.
        If XX_Step_Next Or XX_Start_Load_Screen Or XX_Take_Basic_Amount_Without_Discount = 0 Then Exit Sub
        XX_Step_Next = True
        ' The percentage is recomputed from the amount over the undiscounted sum, e.g. 20 of 200
        ' gives 10%. Calc_Totals then derives the amount again from that rounded percentage, so
        ' the typed amount can shift slightly.
        FpDbDiscount.Value = Math.Min(Math.Round(FpDiscountAmt.Value * 100 / XX_Take_Basic_Amount_Without_Discount, 2), FpDbDiscount.Maximum)
        XX_Step_Next = False
        Calc_Totals()
    End Sub

    ''' <summary>
    ''' A date outside the account year is refused and the date goes back to today.
    ''' </summary>
    Private Sub txtGiRefDate_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtGiRefDate.ValueChanged
        If XX_Start_Load_Screen Then Exit Sub
        Dim X_Trans As New VelriTia.Transactions(XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
        Dim X_Result As String = ""
        ' The date is checked against the account period on each change outside Load; the arrow
        ' buttons fire the same check one day at a time.
        If X_Trans.Check_Account_Period_Date(txtGiRefDate.Value.Date, "", X_Result) = False Then
            Show_Message(X_Result)
            ' Resetting to today raises this event again, so today's date is checked in turn.
            txtGiRefDate.Value = Today
        End If
    End Sub

    ''' <summary>
    ''' Enter on the reference number goes on to the next field.
    ''' </summary>
    Private Sub txtGiRefno_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtGiRefno.KeyPress
        ' The key handling is shared with the other entry forms and is what moves focus on from
        ' the reference number.
        XX_SEND_KEY(sender, e)
    End Sub

End Class
