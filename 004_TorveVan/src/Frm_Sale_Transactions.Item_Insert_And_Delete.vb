Imports C1.Win.C1FlexGrid

Partial Public Class Frm_Sale_Transactions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The colour an item button had before it took the focus, given back when it loses it.
    ''' </summary>
    Dim XX_Item_Focused_Color As Color

    ''' <summary>
    ''' Opens the billing screen for one table, counter, driver or staff code. X_Bill_No 0 starts a
    ''' new invoice; any other number is an invoice already saved for that reference.
    ''' </summary>
    Public Sub New(ByVal X_Caption As String, ByVal X_Selected_Table As String, ByVal X_Bill_No As Long, ByVal X_Nos_Of_Pax As Short)
        InitializeComponent()
        XX_Caption = X_Caption
        X_Original_Text = X_Caption
        Me.Text = X_Caption
        XX_Selected_Table = X_Selected_Table
        XX_Bill_No = X_Bill_No
        XX_Nos_Of_Pax = X_Nos_Of_Pax
        X_Default_Qty = 1
        XX_Kg_Unit_Qty_POP_UP_Required = True
        X_LoadFirstTime = True
    End Sub

    ''' <summary>
    ''' Caption of item button X_Button_No (row X_Button_No - 1): the name in the selected language
    ''' (the second-language name when one is set), the code in front when the station asks for it,
    ''' and the price below when the user may see rates.
    ''' </summary>
    Private Function Add_Text(ByVal X_Items As DataSet, ByVal X_Button_No As Integer, ByVal X_Language_ID As Integer) As String
        Dim X_Row As DataRow = X_Items.Tables(0).Rows(X_Button_No - 1)
        Dim X_Text As String = X_Row.Item("ITEM_DESC").ToString.Trim
        If Not (XX_Language_ID_Selected = 1 Or X_Language_ID = 1) Then
            If X_Row.Item("Second Language").ToString.Trim <> "" Then X_Text = X_Row.Item("Second Language").ToString.Trim
        End If
        If M_FI_StationMaster.Code_Req_With_Name.Trim = "Yes" Then X_Text = X_Row.Item("ITEM_CD").ToString.Trim & ":" & X_Text
        If M_User_Rate_Display = True And X_Row.Item("TYPE").ToString.Trim = "ITEM" Then
            If M_Company_Data.Rate_Decimal = 3 Then
                X_Text = X_Text & vbNewLine & Format(Get_Price(X_Row), "###,#0.000")
            Else
                X_Text = X_Text & vbNewLine & Format(Get_Price(X_Row), "###,#0.00")
            End If
        End If
        Return X_Text
    End Function

    ''' <summary>
    ''' Tag of item button X_Button_No, "|"-separated: code|TYPE|Service_Provider_Require|ItemID|
    ''' Product_Mode|name|display name. Item_Button_Action_Sub, Insert_Item and the combo routine
    ''' read these fields by position.
    ''' </summary>
    Private Function Add_Tag(ByVal X_Items As DataSet, ByVal X_Button_No As Integer) As String
        Dim X_Row As DataRow = X_Items.Tables(0).Rows(X_Button_No - 1)
        Dim X_Display As String = X_Row.Item("ITEM_DESC").ToString.Trim
        If XX_Language_ID_Selected > 1 And X_Row.Item("Second Language").ToString.Trim <> "" Then X_Display = X_Row.Item("Second Language").ToString.Trim
        Return X_Row.Item("ITEM_CD").ToString.Trim & "|" & X_Row.Item("TYPE").ToString.Trim & "|" & X_Row.Item("Service_Provider_Require").ToString.Trim _
            & "|" & X_Row.Item("ItemID").ToString.Trim & "|" & X_Row.Item("Product_Mode").ToString.Trim & "|" & X_Row.Item("ITEM_DESC").ToString.Trim & "|" & X_Display
    End Function

    ''' <summary>
    ''' Shows item page X_Position and hides the others.
    ''' </summary>
    Private Sub Show_Item(ByVal X_Position As Integer)
        For I As Integer = 1 To UBound(Pnl_Item_Array)
            Pnl_Item_Array(I).Visible = (I = X_Position)
        Next
        Pnl_Item_Array(X_Position).BringToFront()
    End Sub

    ''' <summary>
    ''' Closing stock of an inventory item at the back-office location linked to this POS location,
    ''' with the item's minimum and maximum stock levels. 0 when no location is linked or the item
    ''' has no stock row.
    ''' </summary>
    Private Function GetStock(ByVal X_Inventory_Item_Code As String, ByRef X_Min_Stock As Double, ByRef X_Max_Stock As Double) As Double
        Dim X_Err As String = ""
        X_Min_Stock = 0
        X_Max_Stock = 0
        If M_Company_Data.Ixbevo_Loc_Code Is Nothing OrElse M_Company_Data.Ixbevo_Loc_Code.Trim = "" Then Return 0
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select a.cl_stk,b.MIN_STK_LEVEL,b.MAX_STK_LEVEL from tbl_stkitems a,itmmast b where a.item_cd=b.item_cd and a.item_cd=? and a.loc_code=?", X_Err, X_Inventory_Item_Code.Trim, M_Company_Data.Ixbevo_Loc_Code.Trim)
        If X_Ds Is Nothing OrElse X_Ds.Tables(0).Rows.Count = 0 Then Return 0
        X_Min_Stock = Val(X_Ds.Tables(0).Rows(0).Item("MIN_STK_LEVEL").ToString)
        X_Max_Stock = Val(X_Ds.Tables(0).Rows(0).Item("MAX_STK_LEVEL").ToString)
        Return Val(X_Ds.Tables(0).Rows(0).Item("cl_stk").ToString)
    End Function

    ''' <summary>
    ''' The group one level above X_Grp_Cd, with its name in X_Upper_Name; "" when the group is not
    ''' found. The root group is its own upper group.
    ''' </summary>
    Private Function GetUpperCode(ByVal X_Grp_Cd As String, ByRef X_Upper_Name As String) As String
        Dim X_Err As String = ""
        X_Upper_Name = ""
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select a.FOR_GRP_CD,b.GRP_SNAME from FI_GRP_MASTER a,FI_GRP_MASTER b where b.GRP_CD=a.FOR_GRP_CD and a.GRP_CD=?", X_Err, X_Grp_Cd.Trim)
        If X_Ds Is Nothing OrElse X_Ds.Tables(0).Rows.Count = 0 Then Return ""
        X_Upper_Name = X_Ds.Tables(0).Rows(0).Item("GRP_SNAME").ToString.Trim
        Return X_Ds.Tables(0).Rows(0).Item("FOR_GRP_CD").ToString.Trim
    End Function

    Private Sub Item_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        XX_Item_Focused_Color = sender.BaseColor
        sender.BaseColor = Color.Yellow
    End Sub

    Private Sub Item_Lost_Focus(ByVal sender As Object, ByVal e As EventArgs)
        sender.BaseColor = XX_Item_Focused_Color
    End Sub

    ''' <summary>
    ''' An item button keeps its own colour while the pointer moves over it.
    ''' </summary>
    Private Sub X_Cmd_Mb_Button_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
        sender.OnColor = sender.BaseColor
    End Sub

    ''' <summary>
    ''' A group button opens that group's items, a combo asks for its components, and any other
    ''' item goes on the bill at X_Default_Qty.
    ''' </summary>
    Private Sub Item_Button_Action_Sub(ByVal X_Tag As String, ByVal X_Text As String)
        Dim X_Part() As String = X_Tag.Split("|")
        Try
            If X_Part(1) = "GROUP" Then
                Fill_Items_As_Per_Group(X_Part(0), X_Part(5))
            ElseIf X_Part(4) = "Combo" Then
                Procedure_For_Combo_Items(Val(X_Part(3)), X_Tag, X_Text)
            Else
                Insert_Item(X_Tag, X_Text, 0, 0, 0, "", X_Part(6), 0)
            End If
        Catch ex As Exception
            Dim MsgBox_ThinkSoft2 As MsgBoxThinkSoft = New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            MsgBox_ThinkSoft2.ShowDialog()
            MsgBox_ThinkSoft2.Dispose()
        End Try
        Txt_Item_CD.Focus()
    End Sub

    ''' <summary>
    ''' Adds one bill line for the item in X_Tag (Add_Tag layout) at X_Default_Qty, then resets that
    ''' quantity to 1. The rate is X_Rate when above 0, else the part after "::" in X_Text (combo
    ''' components), else the item's price for the mode (M_Proc_Get_Price). A quantity of 0, a sale
    ''' item without a rate or a required service provider not chosen adds nothing.
    ''' </summary>
    Private Sub Insert_Item(ByVal X_Tag As String, ByVal X_Text As String, ByVal X_Rate As Double, ByVal X_Service_Provider_ID As Integer, ByVal X_ComboID As Long, ByVal X_Service_Provider_Name As String, ByVal X_Name_Display As String, ByVal X_PackageID As Integer)
        Dim X_Part() As String = X_Tag.Split("|")
        Dim X_ItemID As Long = Val(X_Part(3))
        Dim X_Err As String = ""
        Dim X_Qty As Double = X_Default_Qty
        X_Default_Qty = 1

        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select ITEM_CD,ITEM_DESC,BAR_CODE_NON_BAR_CODE,IMEI_Req,TAX_Price_Mode,TAX1,TAX2,MC_PER,SC_PER,Service_Provider_Require,unit from FI_ITMMAST where ItemID=?", X_Err, X_ItemID)
        If X_Ds Is Nothing OrElse X_Ds.Tables(0).Rows.Count = 0 Then
            With New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Item : " & X_Part(0) & " not found......! " & X_Err, "", True, 0, True)
                .ShowDialog()
                .Dispose()
            End With
            Exit Sub
        End If
        Dim X_Item As DataRow = X_Ds.Tables(0).Rows(0)
        Dim X_Item_Desc As String = X_Item.Item("ITEM_DESC").ToString.Trim

        ' Weighed items ask for their weight unless the caller already fixed the quantity; the
        ' scale's reading is offered first.
        If X_Item.Item("unit").ToString.Trim.ToUpper = "KG" And XX_Kg_Unit_Qty_POP_UP_Required = True And X_Qty = 1 Then
            Dim X_Weight As Double = Val(Lbl_Weight_From_Weighing_Scale.Text)
            Dim F_Weight As New Frm_Multi_Qty("Qty For : " & X_Item_Desc & " (KG)", IIf(X_Weight > 0, X_Weight, 1), False)
            F_Weight.ShowDialog()
            X_Qty = Val(F_Weight.TextBox1.Text.Trim)
            F_Weight.Dispose()
        End If
        If X_Qty = 0 Then
            With New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Qty can not be Zero......!", "", True, 0, True)
                .ShowDialog()
                .Dispose()
            End With
            Exit Sub
        End If

        Dim X_Line_Rate As Double = X_Rate
        Dim X_Text_Part() As String = Split(X_Text, "::")
        If X_Line_Rate <= 0 Then
            If X_Text_Part.Length > 1 Then
                X_Line_Rate = Val(X_Text_Part(1))
            Else
                Dim X_Price_Ds As New DataSet
                Dim X_Desc_Changed As Boolean = False
                X_Line_Rate = M_Proc_Get_Price(X_Part(0), X_Price_Ds, X_Item_Desc, X_ItemID, X_Desc_Changed)
            End If
        End If
        ' A sale item needs a rate. Notes (non-barcode items), a combo's component lines (their price
        ' is in the combo line) and package services may stay without one.
        If X_Line_Rate <= 0 And X_Item.Item("BAR_CODE_NON_BAR_CODE").ToString.Trim = "B" And Not (X_ComboID > 0 And X_ComboID <> X_ItemID) And X_PackageID = 0 Then
            With New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Rate not defined for Item : " & X_Item_Desc & "......!", "", True, 0, True)
                .ShowDialog()
                .Dispose()
            End With
            Exit Sub
        End If

        If X_Item.Item("Service_Provider_Require").ToString.Trim = "Yes" And X_Service_Provider_ID = 0 Then
            Dim F_Provider As New Frm_FI_Service_Provider_SELECTION(X_Part(0), X_Item_Desc, X_ItemID)
            F_Provider.ShowDialog()
            ' The selection comes back as "name::id"; none chosen adds no line.
            Dim X_Provider() As String = Split(F_Provider.XX_Selected_ServiceID, "::")
            F_Provider.Dispose()
            If X_Provider.Length < 2 Then Exit Sub
            X_Service_Provider_Name = X_Provider(0).Trim
            X_Service_Provider_ID = Val(X_Provider(1))
        End If

        Dim X_Tax1 As Double = Val(X_Item.Item("TAX1").ToString)
        Dim X_Tax2 As Double = Val(X_Item.Item("TAX2").ToString)
        Dim X_Rate_WOT As Double = X_Line_Rate
        Dim X_Rate_WTT As Double = X_Line_Rate
        If X_Item.Item("TAX_Price_Mode").ToString.Trim = "Inclusive" Then
            X_Rate_WOT = X_Line_Rate / (1 + (X_Tax1 + X_Tax2) / 100)
        ElseIf X_Item.Item("TAX_Price_Mode").ToString.Trim = "Exclusive" Then
            X_Rate_WTT = X_Line_Rate * (1 + (X_Tax1 + X_Tax2) / 100)
        End If
        If X_Name_Display.Trim = "" Then X_Name_Display = X_Item_Desc

        fg1.Rows.Count += 1
        Dim R As Integer = fg1.Rows.Count - 1
        fg1(R, 0) = R
        fg1(R, fg1.Cols.IndexOf("Code")) = X_Item.Item("ITEM_CD").ToString.Trim
        fg1(R, fg1.Cols.IndexOf("Name")) = X_Item_Desc
        fg1(R, fg1.Cols.IndexOf("Name_Display")) = X_Name_Display
        fg1(R, fg1.Cols.IndexOf("Qty")) = X_Qty
        fg1(R, fg1.Cols.IndexOf("Rate")) = X_Line_Rate
        fg1(R, fg1.Cols.IndexOf("Amount")) = X_Qty * X_Line_Rate
        fg1(R, fg1.Cols.IndexOf("KOTNO")) = ""
        fg1(R, fg1.Cols.IndexOf("Punch D.Time")) = M_Proc_Get_Server_Date_Time()
        fg1(R, fg1.Cols.IndexOf("userID")) = M_User_ID
        fg1(R, fg1.Cols.IndexOf("UserName")) = M_User_Name
        fg1(R, fg1.Cols.IndexOf("StationID")) = M_FI_StationMaster.StationID
        fg1(R, fg1.Cols.IndexOf("StationNAME")) = M_FI_StationMaster.StationName
        fg1(R, fg1.Cols.IndexOf("BAR_CODE_NON_BAR_CODE")) = X_Item.Item("BAR_CODE_NON_BAR_CODE").ToString.Trim
        fg1(R, fg1.Cols.IndexOf("SERVICE_PROVIDER_NAME")) = X_Service_Provider_Name
        fg1(R, fg1.Cols.IndexOf("SERVICE_PROVIDER_ID")) = X_Service_Provider_ID
        fg1(R, fg1.Cols.IndexOf("Service_Provider_Require")) = X_Item.Item("Service_Provider_Require").ToString.Trim
        fg1(R, fg1.Cols.IndexOf("ItemID")) = X_ItemID
        fg1(R, fg1.Cols.IndexOf("ComboID")) = X_ComboID
        fg1(R, fg1.Cols.IndexOf("IMEI_Req")) = X_Item.Item("IMEI_Req").ToString.Trim
        fg1(R, fg1.Cols.IndexOf("IMEI1_NO")) = ""
        fg1(R, fg1.Cols.IndexOf("IMEI2_NO")) = ""
        fg1(R, fg1.Cols.IndexOf("Item_Return_Remark")) = ""
        fg1(R, fg1.Cols.IndexOf("Unique_ID")) = M_Proc_Get_Unique_ID_for_fi_giisftr()
        fg1(R, fg1.Cols.IndexOf("TAX_Price_Mode")) = X_Item.Item("TAX_Price_Mode").ToString.Trim
        fg1(R, fg1.Cols.IndexOf("TAX1_Per")) = X_Tax1
        fg1(R, fg1.Cols.IndexOf("TAX2_Per")) = X_Tax2
        fg1(R, fg1.Cols.IndexOf("Rate_WOT")) = X_Rate_WOT
        fg1(R, fg1.Cols.IndexOf("TAX1_RAmt")) = X_Rate_WOT * X_Tax1 / 100
        fg1(R, fg1.Cols.IndexOf("TAX2_RAmt")) = X_Rate_WOT * X_Tax2 / 100
        fg1(R, fg1.Cols.IndexOf("Rate_WTT")) = X_Rate_WTT
        fg1(R, fg1.Cols.IndexOf("MC_Per")) = Val(X_Item.Item("MC_PER").ToString)
        fg1(R, fg1.Cols.IndexOf("MC_AMT")) = X_Rate_WOT * Val(X_Item.Item("MC_PER").ToString) / 100
        fg1(R, fg1.Cols.IndexOf("SC_Per")) = Val(X_Item.Item("SC_PER").ToString)
        fg1(R, fg1.Cols.IndexOf("SC_AMT")) = X_Rate_WOT * Val(X_Item.Item("SC_PER").ToString) / 100
        fg1(R, fg1.Cols.IndexOf("PackageID")) = X_PackageID
        fg1(R, fg1.Cols.IndexOf("PackageRecordID")) = 0
        fg1(R, fg1.Cols.IndexOf("App_ID")) = 0
        ' A blank Record_No marks a line not saved yet.
        fg1(R, fg1.Cols.IndexOf("Record_No")) = Nothing

        Calc_Total_Value_INVOICE(fg1, lbl_Gross_Value, lbl_Net_Value, lbl_Discount_Value, lbl_TAX_Value)
        Re_Assign_Value_For_Second_Screen()
        M_Pole_Display_Write_Message(X_Item_Desc & " x " & X_Qty, lbl_Net_Value.Text, X_Err)
    End Sub

    ''' <summary>
    ''' True when the grid holds a line not saved yet (blank Record_No).
    ''' </summary>
    Private Function Is_New_Invoice(ByVal X_Grid As C1FlexGrid) As Boolean
        For R As Integer = 1 To X_Grid.Rows.Count - 1
            If X_Grid(R, X_Grid.Cols.IndexOf("Record_No")) Is Nothing OrElse X_Grid(R, X_Grid.Cols.IndexOf("Record_No")).ToString.Trim = "" Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Keeps the widths the user gave the bill grid's columns for the next billing screen.
    ''' </summary>
    Private Sub KeepMemoryGirdSize()
        For C As Integer = 1 To fg1.Cols.Count - 1
            If fg1.Cols(C).Visible And fg1.Cols(C).Name <> "" Then SaveSetting("IxbevoHospitality", Me.Name, "Col_" & fg1.Cols(C).Name, fg1.Cols(C).Width.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Logs bill lines dropped before they were saved in FI_DELETED_ITEM_BF_SAVE, with the button
    ''' that dropped them: line X_Row, or with -1 every line not saved yet.
    ''' </summary>
    Private Sub Insert_FI_DELETED_ITEM_BF_SAVE(ByVal X_Button_Pressed As String, ByVal X_Row As Integer)
        Dim X_Table As New DataTable("FI_DELETED_ITEM_BF_SAVE")
        For Each X_Col As String In New String() {"LOC_CODE", "ITEMID", "ITEM_DESC", "QTY", "RATE", "USER_ID", "USER_NAME", "Punch_DT", "Station_ID", "Station_Name", "Button_Pressed"}
            X_Table.Columns.Add(X_Col, GetType(String))
        Next
        For R As Integer = 1 To fg1.Rows.Count - 1
            If (X_Row = -1 And (fg1(R, fg1.Cols.IndexOf("Record_No")) & "").ToString.Trim = "") Or R = X_Row Then
                X_Table.Rows.Add(M_Company_Data.LOC_CODE, Val(fg1(R, fg1.Cols.IndexOf("ItemID")) & "").ToString(Globalization.CultureInfo.InvariantCulture), (fg1(R, fg1.Cols.IndexOf("Name")) & "").ToString.Trim,
                                 Val(fg1(R, fg1.Cols.IndexOf("Qty")) & "").ToString(Globalization.CultureInfo.InvariantCulture), Val(fg1(R, fg1.Cols.IndexOf("Rate")) & "").ToString(Globalization.CultureInfo.InvariantCulture),
                                 M_User_ID.ToString, M_User_Name & "", Format(Now, "dd-MMM-yyyy hh:mm:ss tt"), M_FI_StationMaster.StationID.ToString, M_FI_StationMaster.StationName & "", X_Button_Pressed)
            End If
        Next
        If X_Table.Rows.Count = 0 Then Exit Sub
        Dim X_Ds As New DataSet("DS")
        X_Ds.Tables.Add(X_Table)
        Dim X_Msg As String = ""
        Dim ClsObj As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        If ClsObj.M_Proc_Save_FI_DELETED_ITEM_BF_SAVE(X_Ds.GetXml, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, X_Msg) = False Then
            With New MsgBoxThinkSoft(M_MsgBox_Title, X_Msg, "", True, 0, True)
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Removes bill line X_Row, and with a combo line its component lines. A line whose KOT is
    ''' printed stays; removing needs right 1060, or 1053 once the bill is printed.
    ''' </summary>
    Private Sub Delete_Row(ByVal X_Row As Integer)
        If X_Row < 1 Or X_Row > fg1.Rows.Count - 1 Then Exit Sub
        If (fg1(X_Row, fg1.Cols.IndexOf("KOTNO")) & "").ToString.Trim <> "" Then
            With New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry KOT already Printed......!", "", True, 0, True)
                .ShowDialog()
                .Dispose()
            End With
            Exit Sub
        End If
        Dim X_ComboID As Long = Val(fg1(X_Row, fg1.Cols.IndexOf("ComboID")) & "")
        If X_ComboID > 0 And X_ComboID <> Val(fg1(X_Row, fg1.Cols.IndexOf("ItemID")) & "") Then
            With New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Wrong Row Selected......!", "", True, 0, True)
                .ShowDialog()
                .Dispose()
            End With
            Exit Sub
        End If
        Dim TCR_Password_User As Long = 0
        Dim TCR_Function_Code As Int16 = 1060
        If Main.ISBillPrinted(Val(lbl_bill_no.Text)) Then TCR_Function_Code = 1053
        If Main.M_Proc_Check_Actions_Rights(TCR_Function_Code, True, TCR_Password_User) = False Then Exit Sub

        ' A combo line takes along the component lines that follow it.
        Dim X_Last_Row As Integer = X_Row
        If X_ComboID > 0 Then
            Do While X_Last_Row + 1 <= fg1.Rows.Count - 1
                If Val(fg1(X_Last_Row + 1, fg1.Cols.IndexOf("ComboID")) & "") <> X_ComboID Or Val(fg1(X_Last_Row + 1, fg1.Cols.IndexOf("ItemID")) & "") = X_ComboID Then Exit Do
                X_Last_Row += 1
            Loop
        End If
        For R As Integer = X_Last_Row To X_Row Step -1
            Insert_FI_DELETED_ITEM_BF_SAVE("Delete", R)
            ' The lines below move up one place and the last one goes.
            For R2 As Integer = R To fg1.Rows.Count - 2
                For C As Integer = 1 To fg1.Cols.Count - 1
                    fg1(R2, C) = fg1(R2 + 1, C)
                Next
            Next
            fg1.Rows.Count -= 1
        Next
        For R As Integer = 1 To fg1.Rows.Count - 1
            fg1(R, 0) = R
        Next
        Calc_Total_Value_INVOICE(fg1, lbl_Gross_Value, lbl_Net_Value, lbl_Discount_Value, lbl_TAX_Value)
        Re_Assign_Value_For_Second_Screen()
    End Sub

    ''' <summary>
    ''' Hands the bill as it stands to the customer's second screen.
    ''' </summary>
    Private Sub Re_Assign_Value_For_Second_Screen()
        M_Frm_Second_Screen_lbl_bill_no = lbl_bill_no.Text.Trim
        M_Frm_Second_Screen_lbl_Bill_Date = lbl_Bill_Date.Text.Trim
        M_Frm_Second_Screen_lbl_pax = lbl_pax.Text.Trim
        M_Frm_Second_Screen_lbl_tables = lbl_tables.Text.Trim
        M_Frm_Second_Screen_lbl_Gross_Value = Val(lbl_Gross_Value.Text.Replace(",", ""))
        M_Frm_Second_Screen_lbl_Discount_Value = Val(lbl_Discount_Value.Text.Replace(",", ""))
        M_Frm_Second_Screen_lbl_Net_Value = Val(lbl_Net_Value.Text.Replace(",", ""))
        Dim X_Cols() As String = {"Name", "Qty", "Rate", "Amount"}
        M_Frm_Second_Screen_F1.Rows.Count = 1
        M_Frm_Second_Screen_F1.Cols.Count = X_Cols.Length + 1
        For C As Integer = 0 To X_Cols.Length - 1
            M_Frm_Second_Screen_F1.Cols(C + 1).Name = X_Cols(C)
        Next
        M_Frm_Second_Screen_F1.Rows.Count = fg1.Rows.Count
        For R As Integer = 1 To fg1.Rows.Count - 1
            For C As Integer = 0 To X_Cols.Length - 1
                M_Frm_Second_Screen_F1(R, C + 1) = fg1(R, fg1.Cols.IndexOf(X_Cols(C)))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Enters the item whose code (or scale label code) stands in X_Text_Box, as its button would,
    ''' and clears the box.
    ''' </summary>
    Private Sub Txt_item_Cd_Click_Event(ByVal X_Text_Box As TextBox)
        Dim X_Code As String = X_Text_Box.Text.Trim
        Dim X_Err As String = ""
        If X_Code = "" Then Exit Sub
        X_Text_Box.Text = ""
        Dim X_SQL As String = "select ITEM_CD,ITEM_DESC,ITEM_DESC_SL as [Second Language],'ITEM' as [TYPE],Service_Provider_Require,ItemID,Product_Mode from FI_ITMMAST where ITEM_CD=? and (ACTIVE_INACTIVE='A' or ACTIVE_INACTIVE='Active')"
        Dim X_Ds As DataSet = GetDataSet_With_Parameters(X_SQL, X_Err, X_Code)
        If X_Ds IsNot Nothing AndAlso X_Ds.Tables(0).Rows.Count > 0 Then
            Item_Button_Action_Sub(Add_Tag(X_Ds, 1), X_Ds.Tables(0).Rows(0).Item("ITEM_DESC").ToString.Trim)
            Exit Sub
        End If
        ' A scale label carries the item code with its weight or price.
        Dim X_PLU_Code As String = "", X_PLU_Desc As String = ""
        Dim X_PLU_Price As Double = 0, X_PLU_Qty As Double = 0
        Dim X_PLU_ItemID As Long = 0
        If Get_Item_Code_From_PLU_Standard(X_Code, X_PLU_Code, X_PLU_Price, X_PLU_Qty, X_PLU_Desc, X_PLU_ItemID) <> "" Then
            X_Ds = GetDataSet_With_Parameters(X_SQL, X_Err, X_PLU_Code.Trim)
            If X_Ds IsNot Nothing AndAlso X_Ds.Tables(0).Rows.Count > 0 Then
                If X_PLU_Qty > 0 Then X_Default_Qty = X_PLU_Qty
                Insert_Item(Add_Tag(X_Ds, 1), X_PLU_Desc, X_PLU_Price, 0, 0, "", "", 0)
                Txt_Item_CD.Focus()
                Exit Sub
            End If
        End If
        With New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Item Code : " & X_Code & " not found......!", "", True, 0, True)
            .ShowDialog()
            .Dispose()
        End With
    End Sub

End Class
