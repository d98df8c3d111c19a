' Lets a user view the company settings stored for a location, shown in one form's text boxes,
' numeric inputs, check boxes and Yes/No combos. The Load handler fills every combo with its
' choices and defaults, then adds the location code from the company master row. Selecting that
' code triggers the SelectedIndexChanged handler, which calls Get_Company_Data to overwrite the
' defaults with the stored row. Load then takes the button colours, wires focus tracking for the
' panel's controls, and sets four mode button captions from MODE_MASTER. The Save and Exit buttons
' switch to a highlight colour while focused and return to the colour captured during Load.
Imports System.Drawing.Drawing2D
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Text
Partial Public Class Frm_Location_Information
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens. The combo defaults set here only last until Get_Company_Data
    ''' replaces them, and for optional columns they remain if the stored row lacks the column.
    ''' </summary>
    Private Sub Frm_Location_Information_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SS As String = "", Msg As String = ""
        Dim DS As New DataSet
        ' The custom "HH:mm" format with ShowUpDown makes both pickers 24-hour time spinners with
        ' no calendar, so only the time part is edited.
        DT_Shop_Open_Time.Format = DateTimePickerFormat.Custom
        DT_Shop_Close_Time.Format = DateTimePickerFormat.Custom
        DT_Shop_Open_Time.CustomFormat = "HH:mm"
        DT_Shop_Open_Time.ShowUpDown = True
        DT_Shop_Close_Time.CustomFormat = "HH:mm"
        DT_Shop_Close_Time.ShowUpDown = True
        Cbo_KOT_With_Code.Items.Add("Yes")
        Cbo_KOT_With_Code.Items.Add("No")
        Cbo_KOT_With_Code.Text = "No"

        Cbo_KOT_Combo_Name_Required.Items.Add("Yes")
        Cbo_KOT_Combo_Name_Required.Items.Add("No")
        Cbo_KOT_Combo_Name_Required.Text = "No"
        ' Only "SQL" is offered, but Get_Company_Data later assigns the stored RSDB_Type text, so
        ' another stored value can still appear.
        Cbo_DB_Type.Items.Add("SQL")
        Cbo_DB_Type.Text = "SQL"

        Cbo_ZeroValueRequired.Items.Add("No")
        Cbo_ZeroValueRequired.Items.Add("Yes")
        Cbo_ZeroValueRequired.Text = "No"

        Cbo_DateFormat.Items.Add("dd/MM/yyyy")
        Cbo_DateFormat.Items.Add("MM/dd/yyyy")
        Cbo_DateFormat.Items.Add("yyyy/MM/dd")
        Cbo_DateFormat.Items.Add("yyyy/dd/MM")
        Cbo_DateFormat.Text = "dd/MM/yyyy"

        Cbo_Code_Req_IN_Receipt.Items.Add("Yes")
        Cbo_Code_Req_IN_Receipt.Items.Add("No")
        ' DropDownList limits the combo to its listed items. No default is set, so it stays blank
        ' until Get_Company_Data assigns the stored value.
        Cbo_Code_Req_IN_Receipt.DropDownStyle = ComboBoxStyle.DropDownList

        Cbo_Duplicate_Printing_Allow.Items.Add("Yes")
        Cbo_Duplicate_Printing_Allow.Items.Add("No")
        Cbo_Duplicate_Printing_Allow.DropDownStyle = ComboBoxStyle.DropDownList

        Cbo_Sp_Bosnia_Printing.Items.Add("Yes")
        Cbo_Sp_Bosnia_Printing.Items.Add("No")
        Cbo_Sp_Bosnia_Printing.DropDownStyle = ComboBoxStyle.DropDownList
        ' This option stays hidden unless Get_Company_Data finds the tag BOSNIA, but it is still
        ' given a value in either case.
        Cbo_Sp_Bosnia_Printing.Text = "Yes"

        Cbo_KOT_REQUIRED.Items.Add("Yes")
        Cbo_KOT_REQUIRED.Items.Add("No")
        Cbo_KOT_REQUIRED.Text = "Yes"

        Cbo_Deno_REQUIRED.Items.Add("Yes")
        Cbo_Deno_REQUIRED.Items.Add("No")
        Cbo_Deno_REQUIRED.Text = "No"

        Cbo_CashierName_In_ReceiptP.Items.Add("Yes")
        Cbo_CashierName_In_ReceiptP.Items.Add("No")
        Cbo_CashierName_In_ReceiptP.Text = "Yes"

        Cbo_Negative_Stock_Allowed.Items.Add("Yes")
        Cbo_Negative_Stock_Allowed.Items.Add("No")
        Cbo_Negative_Stock_Allowed.Text = "Yes"

        Cbo_POP_UP_Required_For_Min_Stk_Lev.Items.Add("Yes")
        Cbo_POP_UP_Required_For_Min_Stk_Lev.Items.Add("No")
        Cbo_POP_UP_Required_For_Min_Stk_Lev.Text = "No"

        Cbo_Tax_Option_Required.Items.Add("Yes")
        Cbo_Tax_Option_Required.Items.Add("No")
        Cbo_Tax_Option_Required.Text = "Yes"

        Cbo_ExcelFile_Store_Required_AF_CashOut.Items.Add("Yes")
        Cbo_ExcelFile_Store_Required_AF_CashOut.Items.Add("No")
        Cbo_ExcelFile_Store_Required_AF_CashOut.Text = "No"

        Cbo_Void_Item_BF_Save_Required_In_Sale_Summary.Items.Add("Yes")
        Cbo_Void_Item_BF_Save_Required_In_Sale_Summary.Items.Add("No")
        Cbo_Void_Item_BF_Save_Required_In_Sale_Summary.Text = "Yes"

        Cbo_Corporate_Rate_To_Default_Rate.Items.Add("Yes")
        Cbo_Corporate_Rate_To_Default_Rate.Items.Add("No")
        Cbo_Corporate_Rate_To_Default_Rate.Text = "Yes"
        Cbo_Corporate_Rate_To_Default_Rate.DropDownStyle = ComboBoxStyle.DropDownList

        Cbo_Stock_Deduction_RealTime.Items.Add("Yes")
        Cbo_Stock_Deduction_RealTime.Items.Add("No")
        Cbo_Stock_Deduction_RealTime.DropDownStyle = ComboBoxStyle.DropDownList

        Cbo_Type_Of_Business.Items.Add("Restaurant")
        Cbo_Type_Of_Business.Items.Add("Bar Club")
        Cbo_Type_Of_Business.Items.Add("Spa")
        Cbo_Type_Of_Business.Items.Add("Saloon")
        Cbo_Type_Of_Business.Text = "Restaurant"

        Cbo_Bill_Receipt_Print_Style.Items.Add("ItemSummary")
        Cbo_Bill_Receipt_Print_Style.Items.Add("RecordNo")
        Cbo_Bill_Receipt_Print_Style.Text = "ItemSummary"

        ' Connection details come from shared module-level values. Get_Company_Data builds the
        ' same object again for its own query.
        Dim Type As PrisaTroTrans = New PrisaTroTrans(
          True,
          M_User_Name,
          M_User_PassWord,
          X_Db_Type,
          X_DB_Name,
          X_SQL_SERVER_NM,
          M_SQL_User,
          "")
        Try
            ' A non-empty Msg is rethrown, and the Catch below swallows it with no message. A
            ' failed lookup therefore leaves the location combo empty and the fields at their
            ' defaults.
            DS = Type.Get_Data_FI_Company_MASTER_LOCAL(X_loc_code, Msg)
            If Msg.Trim <> "" Then
                Throw New Exception(Msg)
            End If
            ' Only row 0 is used. An empty table throws here and is also swallowed, so no location
            ' is listed.
            Cbo_Location.Items.Add(DS.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim)
            ' The count is always at least one after the Add. Setting SelectedIndex raises
            ' SelectedIndexChanged, which loads the whole company row before the colour and focus
            ' steps below run.
            If Cbo_Location.Items.Count > 0 Then Cbo_Location.SelectedIndex = 0


            Dim SS11 As String = "ARGB(255,55,0,255)"
            ' The main button takes the configured colour. X_Base_Color is instead taken from the
            ' Exit button's own colour, which the focus handlers below restore on LostFocus.
            Cmd_Mb_Button.BaseColor = Type.M_Proc_Get_Button_Color()
            X_Base_Color = Cmd_MD_Exit.BaseColor

        Catch ex As Exception

        End Try
        ' Controls holds only the panel's direct children, so controls nested inside another
        ' container on the panel get no GotFocus handler.
        For Each ctrl As Control In Panel1.Controls
            AddHandler ctrl.GotFocus, AddressOf X_Proc_Last_Activated_Object
        Next
        ' If the Try block failed before the colour was set, this copies the designer colour
        ' instead.
        X_Button_Color = Cmd_Mb_Button.BaseColor
        ' The handler is called directly with Nothing for both arguments, so it must not depend on
        ' sender or e.
        DT_Shop_Open_Time_ValueChanged(Nothing, Nothing)

        ' Only mode codes 1 to 4 are read, one for each of the four mode buttons.
        SS = "select mode_name,mode_code from MODE_MASTER where mode_code in (1,2,3,4) order by mode_code"
        DS = GetDataSet(SS, Msg, "", True)
        ' Each row sets the caption of the button of its own mode_code; a mode with no row keeps
        ' its designer caption.
        For J As Integer = 0 To DS.Tables(0).Rows.Count - 1
            ' Val turns the code text into a number, so a code stored as "2" or "2.0" both match
            ' 2. For example, a row ("Take Away", 2) sets the Counter button caption to "Take
            ' Away".
            If Val(DS.Tables(0).Rows(J).Item(1).ToString) = 1 Then Cmd_MB_DineIN.Text = DS.Tables(0).Rows(J).Item(0).ToString.Trim
            If Val(DS.Tables(0).Rows(J).Item(1).ToString) = 2 Then Cmd_MB_Counter.Text = DS.Tables(0).Rows(J).Item(0).ToString.Trim
            If Val(DS.Tables(0).Rows(J).Item(1).ToString) = 3 Then Cmd_MB_Delivery.Text = DS.Tables(0).Rows(J).Item(0).ToString.Trim
            If Val(DS.Tables(0).Rows(J).Item(1).ToString) = 4 Then Cmd_MB_Corporate.Text = DS.Tables(0).Rows(J).Item(0).ToString.Trim
        Next
        ' The flag is cleared only after the whole load, including the location data load, has
        ' finished.
        x_Temp_MCB_Message_FirstTime_StartUp = False

    End Sub

    ''' <summary>
    ''' Bisque marks the focused button. LostFocus puts back X_Base_Color, which Load captured.
    ''' </summary>
    Private Sub Cmd_MD_Save_GotFocus(sender As Object, e As EventArgs) Handles Cmd_MD_Save.GotFocus
        Cmd_MD_Save.BaseColor = Color.Bisque
    End Sub

    Private Sub Cmd_MD_Save_LostFocus(sender As Object, e As EventArgs) Handles Cmd_MD_Save.LostFocus
        Cmd_MD_Save.BaseColor = X_Base_Color
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Uses the same Bisque highlight and restore pair as the Save button.
    ''' </summary>
    Private Sub Cmd_MD_Exit_GotFocus(sender As Object, e As EventArgs) Handles Cmd_MD_Exit.GotFocus
        Cmd_MD_Exit.BaseColor = Color.Bisque
    End Sub

    Private Sub Cmd_MD_Exit_LostFocus(sender As Object, e As EventArgs) Handles Cmd_MD_Exit.LostFocus
        Cmd_MD_Exit.BaseColor = X_Base_Color
    End Sub

    ''' <summary>
    ''' Reads the company master row for P_LOC_Code and copies each column into its control. Any
    ''' exception, including a non-empty Msg from the lookup, is shown in a message box. Fields
    ''' assigned before the failing step keep their new values, and later fields keep whatever they
    ''' held before.
    ''' </summary>
    Private Sub Get_Company_Data(P_LOC_Code As String)
        Dim st As String, Msg As String = ""
        Dim DS As New DataSet

        ' These three are reset first because the code below only sets them when their column has
        ' a matching value. Without the reset, switching locations would carry over the previous
        ' location's values.
        Chk_CDSR.Checked = False
        Chk_Return_Remark_Y_N.Checked = False
        Txt_RServer_PWD_POLICY.Text = ""
        Dim Type As PrisaTroTrans = New PrisaTroTrans(
          True,
          M_User_Name,
          M_User_PassWord,
          X_Db_Type,
          X_DB_Name,
          X_SQL_SERVER_NM,
          M_SQL_User,
          "")
        Try

            DS = Type.Get_Data_FI_Company_MASTER_LOCAL(P_LOC_Code, Msg)
            If Msg.Trim <> "" Then
                Throw New Exception(Msg)
            End If


            txt_COMP_ADDL1.Text = DS.Tables(0).Rows(0).Item("COMP_ADDL1").ToString.Trim
            txt_COMP_ADDL2.Text = DS.Tables(0).Rows(0).Item("COMP_ADDL2").ToString.Trim
            txt_COMP_ADDL3.Text = DS.Tables(0).Rows(0).Item("COMP_ADDL3").ToString.Trim
            Txt_COMP_CITY.Text = DS.Tables(0).Rows(0).Item("COMP_CITY").ToString.Trim
            Txt_COMP_COUNTRY.Text = DS.Tables(0).Rows(0).Item("COMP_COUNTRY").ToString.Trim
            Txt_COMP_EMAIL.Text = DS.Tables(0).Rows(0).Item("COMP_EMAIL").ToString.Trim
            Txt_COMP_FAX.Text = DS.Tables(0).Rows(0).Item("COMP_FAX").ToString.Trim
            Txt_COMP_NAME.Text = DS.Tables(0).Rows(0).Item("COMP_NAME").ToString.Trim
            Txt_COMP_PHONE.Text = DS.Tables(0).Rows(0).Item("COMP_PHONE").ToString.Trim
            Txt_COMP_STATE.Text = DS.Tables(0).Rows(0).Item("COMP_STATE").ToString.Trim
            Txt_comp_tag.Text = DS.Tables(0).Rows(0).Item("comp_tag").ToString.Trim
            TXT_PO_BOX_NO.Text = DS.Tables(0).Rows(0).Item("PO_BOX_NO").ToString.Trim

            Cbo_DateFormat.Text = DS.Tables(0).Rows(0).Item("DateFormat").ToString.Trim
            ' CDec needs numeric text. A blank or null value gives an empty string, which throws
            ' and jumps to the Catch, skipping every later field. A stored "2" becomes 2.
            Db_Qty_Decimal.Value = CDec(DS.Tables(0).Rows(0).Item("Qty_Decimal").ToString.Trim)
            Db_Rate_Decimal.Value = CDec(DS.Tables(0).Rows(0).Item("Rate_Decimal").ToString.Trim)
            Cbo_Code_Req_IN_Receipt.Text = DS.Tables(0).Rows(0).Item("Code_Req_IN_Receipt").ToString.Trim

            Cbo_Stock_Deduction_RealTime.Text = DS.Tables(0).Rows(0).Item("Stock_Deduction_RealTime").ToString.Trim
            CBO_MCB.Text = DS.Tables(0).Rows(0).Item("MCB").ToString.Trim
            Cbo_KOT_Print_ONTHESPOT.Text = "Yes"
            Cbo_DB_Type.Text = DS.Tables(0).Rows(0).Item("RSDB_Type").ToString.Trim

            Txt_RMAccess_File.Text = DS.Tables(0).Rows(0).Item("RMAccess_File").ToString.Trim
            Txt_RServer_Name.Text = DS.Tables(0).Rows(0).Item("RServer_Name").ToString.Trim
            Txt_RServer_PWD.Text = DS.Tables(0).Rows(0).Item("RServer_PWD").ToString.Trim
            ' Val is used here instead of CDec, so non-numeric text gives 0 rather than an error.
            ' For example, "12.5" gives 12.5 and "abc" gives 0.
            Db_Fix_Discount_Per.Value = 0
            If (DS.Tables(0).Columns.IndexOf("Fix_Discount_Per") > 0) Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Fix_Discount_Per")) = False Then
                    Db_Fix_Discount_Per.Value = CDec(Val(DS.Tables(0).Rows(0).Item("Fix_Discount_Per").ToString.Trim))
                End If
            End If
            ' "No" is kept when the column is missing, null or blank. Only a non-blank stored
            ' value replaces it.
            Cbo_Credit_Card_Detail_Required.Text = "No"
            If (DS.Tables(0).Columns.IndexOf("Credit_Card_Detail_Required") > 0) Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Credit_Card_Detail_Required")) = False Then
                    If DS.Tables(0).Rows(0).Item("Credit_Card_Detail_Required").ToString.Trim <> "" Then
                        Cbo_Credit_Card_Detail_Required.Text = DS.Tables(0).Rows(0).Item("Credit_Card_Detail_Required").ToString.Trim
                    End If
                End If
            End If

            Cbo_Credit_Card_Approve_Code_Required.Text = "No"
            If (DS.Tables(0).Columns.IndexOf("Credit_Card_Approve_Code_Required") > 0) Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Credit_Card_Approve_Code_Required")) = False Then
                    If DS.Tables(0).Rows(0).Item("Credit_Card_Approve_Code_Required").ToString.Trim <> "" Then
                        Cbo_Credit_Card_Approve_Code_Required.Text = DS.Tables(0).Rows(0).Item("Credit_Card_Approve_Code_Required").ToString.Trim
                    End If
                End If
            End If
            ' A null value converts to an empty string here, so a null policy leaves the field
            ' cleared by the reset at the top.
            If (DS.Tables(0).Columns.IndexOf("RServer_PWD_POLICY") >= 0) Then
                If DS.Tables(0).Rows(0).Item("RServer_PWD_POLICY").ToString.Trim <> "" Then
                    Txt_RServer_PWD_POLICY.Text = DS.Tables(0).Rows(0).Item("RServer_PWD_POLICY").ToString.Trim
                End If

            End If

            Txt_RSDB_Name.Text = DS.Tables(0).Rows(0).Item("RSDB_Name").ToString.Trim
            ' "sa" stays unless the row has a non-blank RServer_SQL_USER.
            TXT_RServer_SQL_USER.Text = "sa"
            If (DS.Tables(0).Columns.IndexOf("RServer_SQL_USER") >= 0) Then
                If DS.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim <> "" Then
                    TXT_RServer_SQL_USER.Text = DS.Tables(0).Rows(0).Item("RServer_SQL_USER").ToString.Trim
                End If

            End If
            ' Both times are loaded before Calc_Hour_Time runs at the end, so it sees this
            ' location's times.
            DT_Shop_Open_Time.Text = DS.Tables(0).Rows(0).Item("Shop_Open_Time").ToString.Trim
            DT_Shop_Close_Time.Text = DS.Tables(0).Rows(0).Item("Shop_Close_Time").ToString.Trim

            Cbo_KOT_REQUIRED.Text = DS.Tables(0).Rows(0).Item("KOT_REQUIRED").ToString.Trim
            Cbo_Deno_REQUIRED.Text = DS.Tables(0).Rows(0).Item("Deno_REQUIRED").ToString.Trim

            Cbo_KOT_With_Code.Text = DS.Tables(0).Rows(0).Item("KOT_With_Code").ToString.Trim
            Cbo_KOT_Combo_Name_Required.Text = DS.Tables(0).Rows(0).Item("KOT_Combo_Name_Required").ToString.Trim

            ' The shared XX_TAX_Country copy changes only when the column exists. Otherwise it
            ' keeps its earlier value.
            If (DS.Tables(0).Columns.IndexOf("TAX_Country") > 0) Then
                Cbo_TAX_Country.Text = DS.Tables(0).Rows(0).Item("TAX_Country").ToString.Trim
                XX_TAX_Country = Cbo_TAX_Country.Text
            End If

            ' The integer 0 becomes the text "0", which stays when the column is absent or null.
            DB_Tax_Per.Text = 0
            If (DS.Tables(0).Columns.IndexOf("TAX_Per") > 0) Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("TAX_Per")) = False Then
                    DB_Tax_Per.Text = DS.Tables(0).Rows(0).Item("TAX_Per").ToString.Trim
                End If
            End If

            ' The comparison is exact and case-sensitive after trimming, so only "BOSNIA" shows
            ' the Bosnia printing option.
            If DS.Tables(0).Rows(0).Item("comp_tag").ToString.Trim = "BOSNIA" Then
                lbl_Sp_Bosnia_Printing.Visible = True
                Cbo_Sp_Bosnia_Printing.Visible = True
            Else
                lbl_Sp_Bosnia_Printing.Visible = False
                Cbo_Sp_Bosnia_Printing.Visible = False
            End If
            Cbo_Sp_Bosnia_Printing.Text = DS.Tables(0).Rows(0).Item("Sp_Bosnia_Printing").ToString.Trim

            Cbo_Duplicate_Printing_Allow.Text = DS.Tables(0).Rows(0).Item("Duplicate_Printing_Allow").ToString.Trim
            Cbo_CashierName_In_ReceiptP.Text = DS.Tables(0).Rows(0).Item("CashierName_In_ReceiptP").ToString.Trim
            Cbo_CashierName_In_ReceiptP.DropDownStyle = ComboBoxStyle.DropDownList
            Cbo_Bill_Receipt_Print_Style.Text = DS.Tables(0).Rows(0).Item("Bill_Receipt_Print_Style").ToString.Trim
            ' A row without this column shows "No" rather than keeping the previous location's
            ' value.
            If DS.Tables(0).Columns.IndexOf("ZeroValueRequired") > 0 Then
                Cbo_ZeroValueRequired.Text = DS.Tables(0).Rows(0).Item("ZeroValueRequired").ToString.Trim
            Else
                Cbo_ZeroValueRequired.Text = "No"
            End If

            Cbo_Second_Language.Text = DS.Tables(0).Rows(0).Item("Second_Language").ToString.Trim

            Cbo_Type_Of_Business.Text = DS.Tables(0).Rows(0).Item("Type_Of_Business").ToString.Trim


            ' These four layout numbers use CDec, so a blank or null value throws and stops the
            ' load here.
            db_item_button_height.Value = CDec(DS.Tables(0).Rows(0).Item("item_button_height").ToString.Trim)
            db_item_button_width.Value = CDec(DS.Tables(0).Rows(0).Item("item_button_width").ToString.Trim)
            db_item_per_row.Value = CDec(DS.Tables(0).Rows(0).Item("item_per_row").ToString.Trim)
            db_item_total_in_Frame.Value = CDec(DS.Tables(0).Rows(0).Item("item_total_in_Frame").ToString.Trim)

            Txt_Invoice_pre_fix.Text = DS.Tables(0).Rows(0).Item("Invoice_pre_fix").ToString.Trim
            Txt_Invoice_Sub_fix.Text = DS.Tables(0).Rows(0).Item("Invoice_Sub_fix").ToString.Trim
            db_invoice_length.Value = CDec(DS.Tables(0).Rows(0).Item("invoice_length").ToString.Trim)
            ' When the column is absent the height defaults to 53.
            If DS.Tables(0).Columns.IndexOf("Group_Button_Height") > 0 Then
                Db_Group_Button_Height.Value = CDec(DS.Tables(0).Rows(0).Item("Group_Button_Height").ToString.Trim)
            Else
                Db_Group_Button_Height.Value = 53
            End If

            ' Only the text "1" ticks the box. Any other value leaves it unticked from the reset
            ' at the top.
            If DS.Tables(0).Columns.IndexOf("CDSR") > 0 Then
                If DS.Tables(0).Rows(0).Item("CDSR").ToString.Trim = "1" Then
                    Chk_CDSR.Checked = True
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("Return_Remark_Y_N") > 0 Then
                If DS.Tables(0).Rows(0).Item("Return_Remark_Y_N").ToString.Trim = "1" Then
                    Chk_Return_Remark_Y_N.Checked = True
                End If
            End If
            ' Unlike the fields reset above, these Yes/No options are not reset first. A missing
            ' or null column keeps the Load default or the previous location's choice.
            If DS.Tables(0).Columns.IndexOf("Corporate_Rate_To_Default_Rate") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Corporate_Rate_To_Default_Rate")) = False Then
                    Cbo_Corporate_Rate_To_Default_Rate.Text = DS.Tables(0).Rows(0).Item("Corporate_Rate_To_Default_Rate").ToString.Trim
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("Negative_Stock_Allowed") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Negative_Stock_Allowed")) = False Then
                    Cbo_Negative_Stock_Allowed.Text = DS.Tables(0).Rows(0).Item("Negative_Stock_Allowed").ToString.Trim
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("POP_UP_Required_For_Min_Stk_Lev") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("POP_UP_Required_For_Min_Stk_Lev")) = False Then
                    Cbo_POP_UP_Required_For_Min_Stk_Lev.Text = DS.Tables(0).Rows(0).Item("POP_UP_Required_For_Min_Stk_Lev").ToString.Trim
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("Tax_Option_Required") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Tax_Option_Required")) = False Then
                    Cbo_Tax_Option_Required.Text = DS.Tables(0).Rows(0).Item("Tax_Option_Required").ToString.Trim
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("KOT_Print_OnTheSpot") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("KOT_Print_OnTheSpot")) = False Then
                    Cbo_KOT_Print_ONTHESPOT.Text = DS.Tables(0).Rows(0).Item("KOT_Print_OnTheSpot").ToString.Trim
                End If
            End If

            ' The cloud connection fields are never cleared, so a location whose values are null
            ' or absent keeps whatever was shown before.
            If DS.Tables(0).Columns.IndexOf("Cloud_Server_Name") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Cloud_Server_Name")) = False Then
                    Txt_Cloud_Server_Name.Text = DS.Tables(0).Rows(0).Item("Cloud_Server_Name").ToString.Trim
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("Cloud_DB_Name") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Cloud_DB_Name")) = False Then
                    Txt_Cloud_DB_Name.Text = DS.Tables(0).Rows(0).Item("Cloud_DB_Name").ToString.Trim
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("Cloud_DB_User_Name") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Cloud_DB_User_Name")) = False Then
                    Txt_Cloud_DB_User_Name.Text = DS.Tables(0).Rows(0).Item("Cloud_DB_User_Name").ToString.Trim
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("Cloud_DB_Pwd") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Cloud_DB_Pwd")) = False Then
                    Txt_Cloud_DB_Pwd.Text = DS.Tables(0).Rows(0).Item("Cloud_DB_Pwd").ToString.Trim
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("API_Ref_No") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("API_Ref_No")) = False Then
                    Txt_API_Ref_No.Text = DS.Tables(0).Rows(0).Item("API_Ref_No").ToString.Trim
                End If
            End If
            ' Reset to "No" on every load, so a missing or null column cannot keep a previous
            ' location's setting.
            Cbo_ExcelFile_Store_Required_AF_CashOut.Text = "No"
            If DS.Tables(0).Columns.IndexOf("ExcelFile_Store_Required_AF_CashOut") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("ExcelFile_Store_Required_AF_CashOut")) = False Then
                    Cbo_ExcelFile_Store_Required_AF_CashOut.Text = DS.Tables(0).Rows(0).Item("ExcelFile_Store_Required_AF_CashOut").ToString.Trim
                End If
            End If
            If DS.Tables(0).Columns.IndexOf("Void_Item_BF_Save_Required_In_Sale_Summary") > 0 Then
                If IsDBNull(DS.Tables(0).Rows(0).Item("Void_Item_BF_Save_Required_In_Sale_Summary")) = False Then
                    Cbo_Void_Item_BF_Save_Required_In_Sale_Summary.Text = DS.Tables(0).Rows(0).Item("Void_Item_BF_Save_Required_In_Sale_Summary").ToString.Trim
                End If
            End If

            ' Runs only when every assignment above succeeded, because any exception skips
            ' straight to the Catch.
            Calc_Hour_Time()
        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
        End Try
    End Sub
    ''' <summary>
    ''' Clicking the combo reloads the stored row even when the selection has not changed, replacing
    ''' any unsaved edits in the fields it loads.
    ''' </summary>
    Private Sub Cbo_Location_Click(sender As Object, e As EventArgs) Handles Cbo_Location.Click
        Get_Company_Data(Cbo_Location.Text)

    End Sub

    ''' <summary>
    ''' Also raised by Load when it selects the first location. A mouse selection can run both this
    ''' handler and the Click handler, so the data may be loaded twice.
    ''' </summary>
    Private Sub Cbo_Location_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Location.SelectedIndexChanged
        Get_Company_Data(Cbo_Location.Text)

        ' Repaints both pickers after their Text was set from the stored times.
        DT_Shop_Close_Time.Refresh()
        DT_Shop_Open_Time.Refresh()
    End Sub
End Class
