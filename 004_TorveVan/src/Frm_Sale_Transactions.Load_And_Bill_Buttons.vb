' Runs the sale screen for one bill. Loading fills the item grid and labels, reads back a saved
' bill when XX_Bill_No is above 0, and builds the paged group buttons. XX_Save_Invoice writes the
' header and only the grid lines that have no Record_No as one XML DataSet through PrisaTroTrans,
' then refills the grid from the stored bill. Printing, settling, cash and KOT actions all call
' XX_Save_Invoice first and stop if it fails, so they always work on a stored bill number. Void,
' split and combine also change or reload the stored bill, and several of them close the screen
' when they finish.
Imports C1.Win.C1FlexGrid

Partial Public Class Frm_Sale_Transactions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the picture button: item buttons then show names only.
    ''' </summary>
    Dim XX_Pictures_Off As Boolean
    ''' <summary>
    ''' The group whose items are shown.
    ''' </summary>
    Dim XX_Current_Grp_Cd As String = ""
    ''' <summary>
    ''' Paired with XX_Current_Grp_Cd; the picture toggle passes both to Fill_Items_As_Per_Group to
    ''' redraw the same group.
    ''' </summary>
    Dim XX_Current_Grp_Name As String = ""

    ''' <summary>
    ''' Opens the bill: the item grid, the bill's labels (a saved bill is read back from FI_giishead),
    ''' one button per top menu group and the items of the first group.
    ''' </summary>
    Private Sub Frm_Sale_Transactions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Resize_Form(Me)
        ' The grid columns must exist before the saved widths below can be applied to them.
        Define_Grid_Header_Invoice_Item_Detail(fg1)
        ' Column 0 is skipped. Widths come from the VB registry store, under the form's name with
        ' the key "Col_" plus the column name. A stored "120" gives width 120, while "" or "0"
        ' gives Val 0 and keeps the defined width.
        For C As Integer = 1 To fg1.Cols.Count - 1
            Dim X_Width As String = GetSetting("IxbevoHospitality", Me.Name, "Col_" & fg1.Cols(C).Name, "")
            If Val(X_Width) > 0 Then fg1.Cols(C).Width = Val(X_Width)
        Next
        ' Only the cash button sets this to True, just before it closes the screen.
        M_Settle_By_Cash_Button = False
        ' The language is never below 1. A main-screen value of 0 becomes 1, so group buttons keep
        ' their main names, because secondary names are used only when the language is above 1.
        XX_Language_ID_Selected = Math.Max(M_Frm_Main_Entry.X_Language_ID_Selected, 1)
        XX_LanguageID = XX_Language_ID_Selected
        XX_Total_Item_In_Frame = M_Company_Data.item_total_in_Frame
        XX_Total_Item_In_Row = M_Company_Data.item_per_row
        lbl_user_name.Text = M_User_Name
        lbl_Station_ID.Text = M_FI_StationMaster.StationID
        lbl_tables.Text = XX_Selected_Table
        lbl_pax.Text = XX_Nos_Of_Pax
        ' Stays "New" unless the load of a saved bill below, or a later save, replaces it.
        lbl_bill_no.Text = "New"
        lbl_Bill_Date.Text = Format(Now, M_Date_Format & " hh:mm tt")
        lbl_Bill_Note.Text = ""
        ' Appending "" turns a missing caller ID into text. Val then gives 0 for "" or "abc", and
        ' 12 for "12ab".
        lbl_CustomerID.Text = Val(M_Pass_String_CallerIDNumber & "")
        ' A new bill starts with no discount percent; a saved bill's value goes to
        ' M_Proc_LoadInvoice below.
        XX_Disc_Per = ""
        For Each X_Label As Label In New Label() {lbl_Gross_Value, lbl_Discount_Value, lbl_TAX_Value, lbl_Net_Value}
            ' The format turns 0 into "0.00".
            X_Label.Text = Format(0, "##,###,#0.00")
        Next
        ' The guest count applies to dine-in only, so every other mode hides it and its caption.
        If M_Mode_Type <> Mode_Type.Dine_IN Then
            lbl_pax.Visible = False
            lbl_pax_caption.Visible = False
        End If
        ' The defaults above are set first, so a saved bill's load overwrites them with the stored
        ' values.
        If XX_Bill_No > 0 Then
            M_Proc_LoadInvoice(XX_Bill_No, fg1, lbl_bill_no, lbl_Bill_Date, lbl_pax, lbl_Station_ID, lbl_tables, lbl_user_name, lbl_Gross_Value, lbl_Discount_Value, lbl_Net_Value, lbl_pax_caption, lbl_tables_caption, lbl_CustomerID, True, lbl_Bill_Note, XX_Disc_Per, lbl_TAX_Value, TXT_TRN, Txt_Disc_Remark_H)
        End If
        ' Groups are filled after the bill so that the first group's items come up last.
        XX_Fill_Groups()
        Re_Assign_Value_For_Second_Screen()
        Timer_For_TxtItemCD_Focus.Interval = 1000
        ' Ticks once a second to pull the focus back to the item-code box.
        Timer_For_TxtItemCD_Focus.Enabled = True
        Timer_Weighing_Scale.Interval = 1000
        ' The scale timer and weight label run only when scale communication is on.
        Timer_Weighing_Scale.Enabled = M_Weighing_Scale_Communication
        Lbl_Weight_From_Weighing_Scale.Visible = M_Weighing_Scale_Communication
        ' Cleared last. fg1_RowColChange writes nothing to the pole display while this is True, so
        ' filling the grid during the load sends nothing there.
        X_LoadFirstTime = False
    End Sub

    ''' <summary>
    ''' One button per active group under the root group, paged like the item buttons; a group
    ''' button fills the items of its group. A group saved without a status counts as active, as
    ''' the start-up update makes it.
    ''' </summary>
    Private Sub XX_Fill_Groups()
        Dim X_Err As String = ""
        ' "00001" is both the parent code searched for and a code excluded, so the root group
        ' never gets a button of its own. Buttons follow Order_By, then name.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select GRP_CD,GRP_SNAME,GRP_SNAME_SL,Group_Button_Base_Color_ARGB,Group_Button_Fore_Color_ARGB from FI_GRP_MASTER where FOR_GRP_CD=? and GRP_CD<>? and (Status=? or Status is null) order by Order_By,GRP_SNAME", X_Err, "00001", "00001", "Active")
        ' When the query returns Nothing or finds no groups, no buttons are made and no items are
        ' loaded.
        If X_Ds Is Nothing OrElse X_Ds.Tables(0).Rows.Count = 0 Then Exit Sub
        ' Buttons per row equal the panel width divided by the button width plus a 2-pixel gap,
        ' with at least 1. A panel of 500 with buttons of 98 gives 500 \ 100 = 5.
        Dim X_Per_Row As Integer = Math.Max(Pnl_Main_Group.Width \ (Cmd_MB_Main_Group.Width + 2), 1)
        ' A page holds the row count times the rows that fit. A height of 210 with buttons of 68
        ' gives 210 \ 70 = 3 rows, so 5 × 3 = 15 buttons per page.
        Dim X_Per_Frame As Integer = X_Per_Row * Math.Max(Pnl_Main_Group.Height \ (Cmd_MB_Main_Group.Height + 2), 1)
        Fill_Buttons(X_Ds, Me, Pnl_Main_Group, Pnl_Main_Group_Array, Cmd_MB_Main_Group_Name, Cmd_MB_Main_Group, Cmd_Group_PREVIOUS, Cmd_Group_NEXT, Pnl_Main_Group_Array_POSITION, X_Per_Row, X_Per_Frame)
        For I As Integer = 0 To X_Ds.Tables(0).Rows.Count - 1
            Dim X_Row As DataRow = X_Ds.Tables(0).Rows(I)
            Cmd_MB_Main_Group_Name(I + 1).Text = X_Row.Item("GRP_SNAME").ToString.Trim
            ' The secondary name replaces the main one only when a language above 1 is chosen and
            ' that name is not empty.
            If XX_Language_ID_Selected > 1 And X_Row.Item("GRP_SNAME_SL").ToString.Trim <> "" Then Cmd_MB_Main_Group_Name(I + 1).Text = X_Row.Item("GRP_SNAME_SL").ToString.Trim
            ' The Tag carries the group code; the first button's Tag and Text open the first group
            ' below.
            Cmd_MB_Main_Group_Name(I + 1).Tag = X_Row.Item("GRP_CD").ToString.Trim
            ' Colours are stored as "A,R,G,B".
            Dim X_Color() As String = X_Row.Item("Group_Button_Base_Color_ARGB").ToString.Split(","c)
            ' Only a value that splits into exactly four parts is applied; anything else keeps the
            ' button's default colour. For example, "255,200,30,30" gives alpha 255 with red 200.
            If X_Color.Length = 4 Then Cmd_MB_Main_Group_Name(I + 1).BaseColor = Color.FromArgb(Val(X_Color(0)), Val(X_Color(1)), Val(X_Color(2)), Val(X_Color(3)))
            X_Color = X_Row.Item("Group_Button_Fore_Color_ARGB").ToString.Split(","c)
            If X_Color.Length = 4 Then Cmd_MB_Main_Group_Name(I + 1).ForeColor = Color.FromArgb(Val(X_Color(0)), Val(X_Color(1)), Val(X_Color(2)), Val(X_Color(3)))
            ' Every group button shares Group_Button_Action as its click handler.
            AddHandler Cmd_MB_Main_Group_Name(I + 1).Click, AddressOf Group_Button_Action
        Next
        ' The screen always opens on the first page of groups.
        XX_Show_Group_Page(1)
        Fill_Items_As_Per_Group(Cmd_MB_Main_Group_Name(1).Tag, Cmd_MB_Main_Group_Name(1).Text)
    End Sub

    ''' <summary>
    ''' Pages are numbered from 1 up to UBound of the panel array, and index 0 is never shown. A
    ''' request outside that range is ignored. With 3 pages, Next on page 3 asks for page 4, which
    ''' is above 3, so the position stays 3.
    ''' </summary>
    Private Sub XX_Show_Group_Page(ByVal X_Page As Integer)
        If Pnl_Main_Group_Array Is Nothing OrElse X_Page < 1 OrElse X_Page > UBound(Pnl_Main_Group_Array) Then Exit Sub
        Pnl_Main_Group_Array_POSITION = X_Page
        For I As Integer = 1 To UBound(Pnl_Main_Group_Array)
            Pnl_Main_Group_Array(I).Visible = (I = X_Page)
        Next
        ' Raises the page above the other page panels that share the same area.
        Pnl_Main_Group_Array(X_Page).BringToFront()
        Cmd_Group_PREVIOUS.Enabled = X_Page > 1
        Cmd_Group_NEXT.Enabled = X_Page < UBound(Pnl_Main_Group_Array)
        ' A disabled arrow is drawn grey so the first and last pages can be seen.
        Cmd_Group_PREVIOUS.ForeColor = IIf(Cmd_Group_PREVIOUS.Enabled, Color.Black, Color.Gray)
        Cmd_Group_NEXT.ForeColor = IIf(Cmd_Group_NEXT.Enabled, Color.Black, Color.Gray)
    End Sub

    Private Sub Cmd_Group_NEXT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Group_NEXT.Click
        ' The focus goes back to the code box after paging so scanner input keeps going there.
        XX_Show_Group_Page(Pnl_Main_Group_Array_POSITION + 1)
        Txt_Item_CD.Focus()
    End Sub

    Private Sub Cmd_Group_PREVIOUS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Group_PREVIOUS.Click
        XX_Show_Group_Page(Pnl_Main_Group_Array_POSITION - 1)
        Txt_Item_CD.Focus()
    End Sub

    ''' <summary>
    ''' Back to the items of the group one level up from the group shown.
    ''' </summary>
    Private Sub Cmd_MB_Back_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Back.Click
        ' With no earlier group recorded, the items on screen stay as they are.
        If XXLastGroupBtnPressed <> "" Then Fill_Items_As_Per_Group(XXLastGroupBtnPressed, XXLastGroup_Name_BtnPressed)
        Txt_Item_CD.Focus()
    End Sub

    ''' <summary>
    ''' Saves the bill through PrisaTroTrans.M_Proc_Save_INVOICE: the header always, and the lines
    ''' not saved yet (which get the next record numbers and one new KOT number), then reads the
    ''' bill back. A new bill needs at least one line. Returns False after a message when nothing
    ''' was saved.
    ''' </summary>
    Private Function XX_Save_Invoice() As Boolean
        Dim X_Msg As String = ""
        Dim X_Invoice As Long = 0
        ' Taken before the save, because the grid is refilled from the stored bill afterwards, and
        ' the KOT decision at the end needs the grid's state from before the save.
        Dim X_New_Lines As Boolean = Is_New_Invoice(fg1)
        ' A bill that has never been saved needs lines. A saved bill can be saved with no new
        ' lines, which rewrites its header only.
        If XX_Bill_No = 0 And X_New_Lines = False Then
            XX_Message("Please Select Item For Invoice......!")
            Return False
        End If
        ' Amounts are written with the invariant culture, so 12.5 goes as "12.5" on a machine
        ' whose locale uses a decimal comma.
        Dim X_Invariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        ' Every column is a string, because the DataSet travels as XML text.
        Dim X_Head As New DataTable("GIISHEAD")
        For Each X_Col As String In New String() {"REF_NO", "D_C_P_REF_NO", "OrderType", "CustomerID", "REF_DATE", "PARTY_CD", "Discount_Amount", "Disc_Per", "PARTY_DETAIL_PARTY_CD", "PAX", "USERID", "USERNAME", "STATIONID", "STATIONNAME", "LOC_CODE", "Driver_Id", "Driver_Name", "bill_note", "TRN", "Disc_Remark_H", "Mode_Code_Link", "Kot_Remarks"}
            X_Head.Columns.Add(X_Col, GetType(String))
        Next
        ' Delivery and corporate bills are kept against the driver code.
        Dim X_Driver_ID As Long = IIf(M_Mode_Type = Mode_Type.Delivery Or M_Mode_Type = Mode_Type.Corporate, Val(XX_Selected_Table), 0)
        ' A new bill goes with REF_NO "0". The date comes from the server clock, not the local
        ' one. Commas are removed before Val: "1,250.00" gives 1250, while Val on the raw text
        ' would stop at the comma and give 1.
        X_Head.Rows.Add(XX_Bill_No.ToString, XX_Selected_Table, CInt(M_Mode_Type).ToString, Val(lbl_CustomerID.Text).ToString, Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt"), " ",
                        Val(lbl_Discount_Value.Text.Replace(",", "")).ToString(X_Invariant), XX_Disc_Per & "", " ", Val(lbl_pax.Text).ToString, M_User_ID.ToString, M_User_Name & "",
                        M_FI_StationMaster.StationID.ToString, M_FI_StationMaster.StationName & "", M_Company_Data.LOC_CODE, X_Driver_ID.ToString, "", lbl_Bill_Note.Text.Trim,
                        TXT_TRN.Text.Trim, Txt_Disc_Remark_H.Text.Trim, M_Mode_Code_Link.ToString, Txt_KOT_Remark.Text.Trim)

        Dim X_Ftr As New DataTable("GIISFTR")
        ' One row per unsaved grid line, with the grid's cells mapped to these column names.
        For Each X_Col As String In New String() {"ITEM_CD", "ITEM_DESC", "QTY", "RATE", "FTR_REF_DATE", "USERID", "USERNAME", "STATIONID", "STATIONNAME", "SERVICE_PROVIDER_ID", "ItemID", "ComboID", "IMEI1", "IMEI2", "Item_Return_Remark", "TAX_Price_Mode", "TAX1", "TAX2", "MC_PER", "SC_PER", "Name_Display", "Unique_ID", "PackageID", "PackageRecordID", "LOC_CODE", "Record_No", "App_ID"}
            X_Ftr.Columns.Add(X_Col, GetType(String))
        Next
        ' New lines follow the highest record number of the bill.
        Dim X_Record_No As Integer = 0
        For R As Integer = 1 To fg1.Rows.Count - 1
            X_Record_No = Math.Max(X_Record_No, CInt(Val(fg1(R, fg1.Cols.IndexOf("Record_No")) & "")))
        Next
        For R As Integer = 1 To fg1.Rows.Count - 1
            ' An empty Record_No marks a line that is not stored yet. Only those lines are sent,
            ' and lines already saved are never sent again.
            If (fg1(R, fg1.Cols.IndexOf("Record_No")) & "").ToString.Trim = "" Then
                X_Record_No += 1
                Dim X_Line As Integer = R
                ' Each lambda reads a cell of this row by column name, trimmed, with a missing
                ' value giving "".
                Dim X_Cell = Function(X_Name As String) (fg1(X_Line, fg1.Cols.IndexOf(X_Name)) & "").ToString.Trim
                ' Numeric cells pass through Val, so an empty or non-numeric cell is sent as "0".
                Dim X_Number = Function(X_Name As String) Val(X_Cell(X_Name)).ToString(X_Invariant)
                ' Each unsaved line needs a "Punch D.Time" that CDate can read, because the
                ' conversion happens before the row is added.
                X_Ftr.Rows.Add(X_Cell("Code"), X_Cell("Name"), X_Number("Qty"), X_Number("Rate"), Format(CDate(fg1(X_Line, fg1.Cols.IndexOf("Punch D.Time"))), "dd-MMM-yyyy hh:mm:ss tt"),
                               X_Number("userID"), X_Cell("UserName"), X_Number("StationID"), X_Cell("StationNAME"), X_Number("SERVICE_PROVIDER_ID"), X_Number("ItemID"), X_Number("ComboID"),
                               X_Cell("IMEI1_NO"), X_Cell("IMEI2_NO"), X_Cell("Item_Return_Remark"), X_Cell("TAX_Price_Mode"), X_Number("TAX1_Per"), X_Number("TAX2_Per"), X_Number("MC_Per"),
                               X_Number("SC_Per"), X_Cell("Name_Display"), X_Cell("Unique_ID"), X_Number("PackageID"), X_Number("PackageRecordID"), M_Company_Data.LOC_CODE, X_Record_No.ToString, X_Number("App_ID"))
            End If
        Next
        Dim X_Ds As New DataSet("INVOICE")
        X_Ds.Tables.Add(X_Head)
        ' The lines table is left out when there are no new lines, so the XML then holds the
        ' header alone.
        If X_Ftr.Rows.Count > 0 Then X_Ds.Tables.Add(X_Ftr)

        Dim ClsObj As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        ' On failure the message from the save is shown and the bill number stays as it was.
        If ClsObj.M_Proc_Save_INVOICE(XX_Bill_No, M_Company_Data.LOC_CODE, X_Ds.GetXml, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Msg, X_Invoice) = False Then
            XX_Message(X_Msg)
            Return False
        End If
        ' A new bill takes the number the save returns. Print, settle, void and the other actions
        ' all use this number afterwards.
        XX_Bill_No = X_Invoice
        ' The KOT note has gone out with this save, so it is cleared to keep it off the next one.
        Txt_KOT_Remark.Text = ""
        ' The grid and labels are refilled from the stored bill after each save.
        M_Proc_LoadInvoice(XX_Bill_No, fg1, lbl_bill_no, lbl_Bill_Date, lbl_pax, lbl_Station_ID, lbl_tables, lbl_user_name, lbl_Gross_Value, lbl_Discount_Value, lbl_Net_Value, lbl_pax_caption, lbl_tables_caption, lbl_CustomerID, True, lbl_Bill_Note, XX_Disc_Per, lbl_TAX_Value, TXT_TRN, Txt_Disc_Remark_H)
        Re_Assign_Value_For_Second_Screen()
        ' The kitchen gets the new lines at once when the company prints KOTs on the spot.
        If X_New_Lines And M_Company_Data.KOT_Print_OnTheSpot = "Yes" Then M_PRINT_KOT_WITH_INVOICE_REF_NO(XX_Bill_No)
        Return True
    End Function

    Private Sub Cmd_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Save.Click
        ' The screen closes only when the save succeeded.
        If XX_Save_Invoice() Then Me.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the bill and prints the KOT of its new lines.
    ''' </summary>
    Private Sub Cmd_KOT_Print_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_KOT_Print.Click, Cmd_KOT_Print_2.Click
        ' Captured before the save. When the company prints KOTs on the spot, the save has already
        ' printed them, so printing here only when that setting is off keeps a KOT from printing
        ' twice.
        Dim X_New_Lines As Boolean = Is_New_Invoice(fg1)
        If XX_Save_Invoice() = False Then Exit Sub
        If X_New_Lines And M_Company_Data.KOT_Print_OnTheSpot <> "Yes" Then M_PRINT_KOT_WITH_INVOICE_REF_NO(XX_Bill_No)
        Txt_Item_CD.Focus()
    End Sub

    ''' <summary>
    ''' Saves the bill and prints it on the station's bill printer; a station without one gets the
    ''' bill as a picture on screen instead.
    ''' </summary>
    Private Sub Cmd_MB_Bill_Print_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Bill_Print.Click
        If XX_Save_Invoice() = False Then Exit Sub
        ' A printer name that is missing or blank sends the bill to an image instead.
        If (M_FI_StationMaster.BillPrinterName & "").Trim = "" Then
            M_Proc_Print_Invoice_IMAGE(XX_Bill_No)
            ' The preview opens only if the image file was actually produced.
            If IO.File.Exists(XXX_Invoice_Receipt_Image_File) Then
                Dim F_Preview As New Frm_Image_Display(XXX_Invoice_Receipt_Image_File, "Invoice")
                F_Preview.ShowDialog()
                F_Preview.Dispose()
            End If
        Else
            M_Proc_Print_Invoice(XX_Bill_No, M_FI_StationMaster.BillPrinterName, "")
        End If
        Txt_Item_CD.Focus()
    End Sub

    ''' <summary>
    ''' The bill's amounts as saved: OrderType, REF_DATE, Gross/Discount/Tax/Net amounts.
    ''' </summary>
    Private Function XX_Saved_Header(ByVal X_Table As String) As DataRow
        Dim X_Err As String = ""
        ' The table name is put into the query text; callers pass FI_giishead or
        ' FI_giishead_SETTLED. Returns Nothing when the bill is not in that table, and callers use
        ' this to test where the bill is.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select OrderType,REF_DATE,D_C_P_REF_NO,Gross_Amount,Discount_Amount,Tax_Amount,Net_Amount from " & X_Table & " where REF_NO=?", X_Err, XX_Bill_No)
        If X_Ds Is Nothing OrElse X_Ds.Tables(0).Rows.Count = 0 Then Return Nothing
        Return X_Ds.Tables(0).Rows(0)
    End Function

    ''' <summary>
    ''' Saves the bill and takes its payments; the screen closes once the bill is settled.
    ''' </summary>
    Private Sub Cmd_MB_Settle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Settle.Click
        If XX_Save_Invoice() = False Then Exit Sub
        Dim X_Head As DataRow = XX_Saved_Header("FI_giishead")
        If X_Head Is Nothing Then Exit Sub
        ' The amounts handed to settlement are the stored ones, not the labels on screen.
        Dim F_Settle As New Frm_Receipt_Settlement(XX_Bill_No, M_Proc_Mode_Type_Select_String(X_Head("OrderType")), X_Head("D_C_P_REF_NO").ToString.Trim, X_Head("REF_DATE"), Val(X_Head("Gross_Amount") & ""), Val(X_Head("Discount_Amount") & ""), Val(X_Head("Net_Amount") & ""), Val(X_Head("Tax_Amount") & ""))
        F_Settle.ShowDialog()
        F_Settle.Dispose()
        ' The screen closes if the bill has left FI_giishead after the dialog; otherwise it stays
        ' open.
        If XX_Saved_Header("FI_giishead") Is Nothing Then Me.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the bill and settles its whole amount in cash (payment method 1); the next bill of the
    ''' same table or counter opens at once.
    ''' </summary>
    Private Sub Cmd_MB_Cash_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Cash.Click
        If XX_Save_Invoice() = False Then Exit Sub
        Dim X_Head As DataRow = XX_Saved_Header("FI_giishead")
        If X_Head Is Nothing Then Exit Sub
        Dim X_Net As Double = Val(X_Head("Net_Amount") & "")
        Dim X_Msg As String = ""
        Dim X_Payment_ID As Integer = 0
        ' The whole stored net amount is paid as one entry. A net of 57.5 gives "1|Cash||1|57.5".
        If M_Proc_Settle_Invoice("1|Cash||1|" & X_Net.ToString(Globalization.CultureInfo.InvariantCulture), XX_Bill_No, X_Msg, "", "", X_Payment_ID) = False Then
            ' A failure with an empty message ends silently.
            If X_Msg.Trim <> "" Then XX_Message(X_Msg)
            Exit Sub
        End If
        ' The receipt prints and the screen closes only once the bill is found among the settled
        ' bills.
        If XX_Saved_Header("FI_giishead_SETTLED") IsNot Nothing Then
            M_Proc_After_Receipt(XX_Bill_No, "Print", X_Net, 0, True)
            M_Settle_By_Cash_Button = True
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Voids the open bill: every line is logged as deleted and the bill leaves FI_giishead. Needs
    ''' right 1037, 1033 once a KOT is printed, or 1053 once the bill is printed.
    ''' </summary>
    Private Sub Cmd_MB_Void_Bill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Void_Bill.Click
        Dim X_Err As String = ""
        Dim X_Passed_User As Integer = 0
        Dim X_Right As Integer = 1037
        ' Any line with a KOT number raises the right needed to 1033.
        For R As Integer = 1 To fg1.Rows.Count - 1
            If (fg1(R, fg1.Cols.IndexOf("KOTNO")) & "").ToString.Trim <> "" Then X_Right = 1033
        Next
        ' Checked last, so a printed bill needs 1053 even when KOTs exist.
        If XX_Bill_No > 0 AndAlso ISBillPrinted(XX_Bill_No) Then X_Right = 1053
        ' X_Passed_User receives the user who approved, when someone other than the current user
        ' gave the right.
        If M_Proc_Check_Actions_Rights(X_Right, True, X_Passed_User) = False Then Exit Sub
        ' Confirmation is asked only after the right check has passed.
        With New MsgBoxThinkSoft(M_MsgBox_Title, "Are You Sure to Void this Bill.......?", "YesNo", True, 0, True)
            .ShowDialog()
            If .X_Return_Value <> MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                .Dispose()
                Exit Sub
            End If
            .Dispose()
        End With
        ' Every grid line is logged, unsaved ones included, before anything is deleted.
        For R As Integer = 1 To fg1.Rows.Count - 1
            Insert_FI_DELETED_ITEM_BF_SAVE("Void", R)
        Next
        If XX_Bill_No > 0 Then
            ' Lines are deleted first, and the header only if that worked. On any error the
            ' message is shown and the screen stays open.
            ExecuteSQL_With_Parameters("delete from FI_giisftr where REF_NO=?", X_Err, XX_Bill_No)
            If X_Err = "" Then ExecuteSQL_With_Parameters("delete from FI_giishead where REF_NO=?", X_Err, XX_Bill_No)
            If X_Err <> "" Then
                XX_Message(X_Err)
                Exit Sub
            End If
            ' The event is recorded against the approving user when one was given, else against
            ' the current user.
            M_Add_FI_Events_Action(M_Company_Data.LOC_CODE, XX_Bill_No, "Void Bill", IIf(X_Passed_User > 0, X_Passed_User, M_User_ID), "", Format(M_Cashier_IN_Datetime, "dd-MMM-yyyy hh:mm tt"))
        End If
        ' The pole display returns to the station's welcome text even when the bill was never
        ' saved.
        M_Pole_Display_Write_Message(M_FI_StationMaster.PoleDisplayWelcomeMessage1 & "", M_FI_StationMaster.PoleDisplayWelcomeMessage2 & "", X_Err)
        ' A bill never saved has nothing to delete and simply closes.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Moves part of the selected line of a saved bill to a new bill (right 128).
    ''' </summary>
    Private Sub Cmd_Split_Bill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Split_Bill.Click
        Dim X_Passed_User As Integer = 0
        Dim R As Integer = fg1.Row
        ' Only a selected line with a Record_No, meaning a stored line, can be split.
        If R < 1 OrElse (fg1(R, fg1.Cols.IndexOf("Record_No")) & "").ToString.Trim = "" Then
            XX_Message("Please Save the Bill and select a saved line to Split......!")
            Exit Sub
        End If
        If M_Proc_Check_Actions_Rights(128, True, X_Passed_User) = False Then Exit Sub
        Dim F_Qty As New Frm_Multi_Qty("Qty to move to a new Bill : " & fg1(R, fg1.Cols.IndexOf("Name")), Val(fg1(R, fg1.Cols.IndexOf("Qty")) & ""), False)
        F_Qty.ShowDialog()
        ' The typed quantity goes through Val, so an empty or non-numeric entry gives 0 and
        ' cancels the split.
        Dim X_Shift As Double = Val(F_Qty.TextBox1.Text.Trim)
        F_Qty.Dispose()
        If X_Shift <= 0 Then Exit Sub
        Dim X_Table As New DataTable("SPLIT")
        For Each X_Col As String In New String() {"REF_NO", "Record_no", "Qty", "ShiftQty", "itemID", "Item_desc", "Rate", "user_id", "user_name", "Station_id", "Station_name", "MAC_ID", "Event_DateTime"}
            X_Table.Columns.Add(X_Col, GetType(String))
        Next
        Dim X_Invariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        ' Both the line's present quantity and the quantity to move are sent, as invariant-culture
        ' text.
        X_Table.Rows.Add(XX_Bill_No.ToString, (fg1(R, fg1.Cols.IndexOf("Record_No")) & "").ToString, Val(fg1(R, fg1.Cols.IndexOf("Qty")) & "").ToString(X_Invariant), X_Shift.ToString(X_Invariant),
                         (fg1(R, fg1.Cols.IndexOf("ItemID")) & "").ToString, (fg1(R, fg1.Cols.IndexOf("Name")) & "").ToString, Val(fg1(R, fg1.Cols.IndexOf("Rate")) & "").ToString(X_Invariant),
                         M_User_ID.ToString, M_User_Name & "", M_FI_StationMaster.StationID.ToString, M_FI_StationMaster.StationName & "", M_MAC_ADDRESS & "", Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt"))
        Dim X_Ds As New DataSet("SPLIT")
        X_Ds.Tables.Add(X_Table)
        Dim X_Msg As String = ""
        Dim X_New_Invoice As Long = 0
        Dim ClsObj As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        If ClsObj.M_Proc_Split_INVOICE(XX_Bill_No, X_Ds.GetXml, X_Msg, X_New_Invoice) = False Then
            XX_Message(X_Msg)
            Exit Sub
        End If
        ' Reloading shows this bill's lines after the move.
        M_Proc_LoadInvoice(XX_Bill_No, fg1, lbl_bill_no, lbl_Bill_Date, lbl_pax, lbl_Station_ID, lbl_tables, lbl_user_name, lbl_Gross_Value, lbl_Discount_Value, lbl_Net_Value, lbl_pax_caption, lbl_tables_caption, lbl_CustomerID, True, lbl_Bill_Note, XX_Disc_Per, lbl_TAX_Value, TXT_TRN, Txt_Disc_Remark_H)
        ' Reports the number the split created.
        XX_Message("New Bill No : " & X_New_Invoice)
    End Sub

    ''' <summary>
    ''' Moves every line of another open bill of the same table into this one (right 127).
    ''' </summary>
    Private Sub Cmd_MB_Combine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Combine.Click
        Dim X_Passed_User As Integer = 0
        ' Only a stored bill has a number to combine into.
        If XX_Bill_No = 0 Then
            XX_Message("Please Save the Bill first......!")
            Exit Sub
        End If
        If M_Proc_Check_Actions_Rights(127, True, X_Passed_User) = False Then Exit Sub
        ' Offers the open bills of the same table.
        Dim F_Bill As New Frm_Check_Existing_Invoice(XX_Selected_Table, 0)
        F_Bill.ShowDialog()
        Dim X_From As Long = Val(F_Bill.XX_Result_Invoice_No)
        F_Bill.Dispose()
        ' Nothing chosen (0) or this same bill means no combine.
        If X_From = 0 Or X_From = XX_Bill_No Then Exit Sub
        Dim X_Msg As String = ""
        Dim ClsObj As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        If ClsObj.M_Proc_Save_Combine_INVOICE(XX_Selected_Table, X_From, XX_Bill_No, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, M_FI_StationMaster.StationID, M_FI_StationMaster.StationName, M_User_ID, M_User_Name, "", X_Msg) = False Then
            XX_Message(X_Msg)
            Exit Sub
        End If
        ' Reloading shows the lines moved into this bill.
        M_Proc_LoadInvoice(XX_Bill_No, fg1, lbl_bill_no, lbl_Bill_Date, lbl_pax, lbl_Station_ID, lbl_tables, lbl_user_name, lbl_Gross_Value, lbl_Discount_Value, lbl_Net_Value, lbl_pax_caption, lbl_tables_caption, lbl_CustomerID, True, lbl_Bill_Note, XX_Disc_Per, lbl_TAX_Value, TXT_TRN, Txt_Disc_Remark_H)
    End Sub

    ''' <summary>
    ''' A discount on the bill (right 125, 129 once the bill is printed); it is saved with the bill.
    ''' </summary>
    Private Sub Cmd_MB_Define_Discount_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Define_Discount.Click
        Dim X_Passed_User As Integer = 0
        Dim X_Method As String = ""
        ' 129 is needed when the stored bill is already printed, 125 otherwise; IIf evaluates both
        ' branches.
        If M_Proc_Check_Actions_Rights(IIf(XX_Bill_No > 0 AndAlso ISBillPrinted(XX_Bill_No), 129, 125), True, X_Passed_User) = False Then Exit Sub
        ' The discount is checked against the bill's lines in the database: the new ones are saved first.
        If Is_New_Invoice(fg1) AndAlso XX_Save_Invoice() = False Then Exit Sub
        Try
            ' An error inside the discount is shown, and the totals below are still recomputed.
            M_Proc_Discount(lbl_Gross_Value, lbl_Discount_Value, lbl_Net_Value, fg1, XX_Bill_No, XX_Disc_Per, lbl_TAX_Value, X_Method, Txt_Disc_Remark_H)
        Catch ex As Exception
            XX_Message(ex.Message)
        End Try
        ' The item-wise discount writes the saved lines' new rates to FI_GIISFTR: the grid reads
        ' them back (the lines not saved yet stay as they are).
        If X_Method = "ItemWise" And XX_Bill_No > 0 Then
            Dim X_Err As String = ""
            Dim X_Lines As DataSet = GetDataSet_With_Parameters("select Record_No,Rate,Rate_WOT,Rate_WTT,TAX1_RAmt,TAX2_RAmt from FI_GIISFTR where REF_NO=?", X_Err, XX_Bill_No)
            For R As Integer = 1 To fg1.Rows.Count - 1
                ' Lines not yet stored, or a failed query, keep the rates already in the grid.
                If X_Lines Is Nothing OrElse (fg1(R, fg1.Cols.IndexOf("Record_No")) & "").ToString.Trim = "" Then Continue For
                ' Record_No goes through Val, so the Select filter is always a plain number.
                For Each X_Line As DataRow In X_Lines.Tables(0).Select("Record_No=" & Val(fg1(R, fg1.Cols.IndexOf("Record_No")) & ""))
                    For Each X_Col As String In New String() {"Rate", "Rate_WOT", "Rate_WTT", "TAX1_RAmt", "TAX2_RAmt"}
                        fg1(R, fg1.Cols.IndexOf(X_Col)) = X_Line(X_Col).ToString.Trim
                    Next
                Next
            Next
        End If
        ' Totals are rebuilt from the grid, so the labels match the rates just read back.
        Calc_Total_Value_INVOICE(fg1, lbl_Gross_Value, lbl_Net_Value, lbl_Discount_Value, lbl_TAX_Value)
        Re_Assign_Value_For_Second_Screen()
    End Sub

    Private Sub Cmd_MB_PAX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_PAX.Click
        Dim F_Pax As New Frm_Multi_Qty("Please Enter Nos.Of Guest/s.....", Val(lbl_pax.Text), False)
        F_Pax.ShowDialog()
        ' Zero or empty input keeps the previous guest count.
        If Val(F_Pax.TextBox1.Text) > 0 Then
            XX_Nos_Of_Pax = Val(F_Pax.TextBox1.Text)
            lbl_pax.Text = XX_Nos_Of_Pax
        End If
        F_Pax.Dispose()
    End Sub

    ''' <summary>
    ''' Moves a dine-in bill to another table (right 131 once the bill is printed); saved with the bill.
    ''' </summary>
    Private Sub Cmd_MB_Select_Table_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Select_Table.Click
        Dim X_Passed_User As Integer = 0
        ' Other modes have no table to move.
        If M_Mode_Type <> Mode_Type.Dine_IN Then Exit Sub
        ' The right is asked only for a stored, printed bill; any other bill moves freely.
        If XX_Bill_No > 0 AndAlso ISBillPrinted(XX_Bill_No) AndAlso M_Proc_Check_Actions_Rights(131, True, X_Passed_User) = False Then Exit Sub
        Dim F_Table As New Frm_Table_Selection
        F_Table.ShowDialog()
        ' Closing the table dialog without a choice keeps the current table.
        If F_Table.XX_Selected_Table.Trim <> "" Then
            XX_Selected_Table = F_Table.XX_Selected_Table.Trim
            lbl_tables.Text = XX_Selected_Table
        End If
        F_Table.Dispose()
        M_Dine_Logut = False
    End Sub

    ''' <summary>
    ''' Another mode (or a delivery platform of a mode) for the next order; only with nothing unsaved.
    ''' </summary>
    Private Sub Cmd_MB_Select_Mode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Select_Mode.Click
        ' Unsaved lines would be lost when the screen closes, so the change is refused while they
        ' exist.
        If Is_New_Invoice(fg1) Then
            XX_Message("Please Save or Cancel the Bill first......!")
            Exit Sub
        End If
        Dim F_Mode As New Frm_Select_Mode(Me)
        F_Mode.ShowDialog()
        F_Mode.Dispose()
        ' The platform link is cleared and this screen closes once the mode dialog returns.
        M_Mode_Code_Link = 0
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The customer of the bill (delivery and corporate customers).
    ''' </summary>
    Private Sub Cmd_MB_Mode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Mode.Click
        ' Corporate opens the customer list with 1, every other mode with 0.
        Dim F_Customer As New Frm_Select_Customer("", IIf(M_Mode_Type = Mode_Type.Corporate, 1, 0), "", "")
        F_Customer.ShowDialog()
        ' Only a number above 0 replaces the customer.
        If Val(F_Customer.XX_Entered_String) > 0 Then lbl_CustomerID.Text = Val(F_Customer.XX_Entered_String)
        F_Customer.Dispose()
    End Sub

    Private Sub Cmd_Bill_Hisotry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Bill_Hisotry.Click
        ' History is kept per customer, so an ID of 0 stops here.
        If Val(lbl_CustomerID.Text) = 0 Then
            XX_Message("Please select the Customer first......!")
            Exit Sub
        End If
        Dim F_History As New Frm_Bill_History(Val(lbl_CustomerID.Text), "")
        F_History.ShowDialog()
        F_History.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the trimmed keyboard text, which is "" when nothing was typed. The caption is passed
    ''' as both of the dialog's first two arguments.
    ''' </summary>
    Private Function XX_Keyboard(ByVal X_Caption As String, ByVal X_Default As String) As String
        Dim F_Keyboard As New Frm_Key_Board_INPUT(X_Caption, X_Caption, Me, False, X_Default)
        F_Keyboard.ShowDialog()
        Dim X_Text As String = F_Keyboard.Txt_input.Text.Trim
        F_Keyboard.Dispose()
        Return X_Text
    End Function

    Private Sub Cmd_MB_Bill_Notes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Bill_Notes.Click
        lbl_Bill_Note.Text = XX_Keyboard("Bill Note", lbl_Bill_Note.Text)
    End Sub

    Private Sub Cmd_TRN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_TRN.Click
        TXT_TRN.Text = XX_Keyboard("Customer TRN", TXT_TRN.Text)
        ' The TRN box is shown only while it holds text.
        TXT_TRN.Visible = TXT_TRN.Text <> ""
    End Sub

    ''' <summary>
    ''' A note for the kitchen, printed with the next KOT.
    ''' </summary>
    Private Sub Cmd_MB_KOT_Note_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_KOT_Note.Click
        Pnl_KOT_Remark.Visible = True
        Pnl_KOT_Remark.BringToFront()
        ' The note is typed into Txt_KOT_Remark, which the next save sends as Kot_Remarks.
        Txt_KOT_Remark.Focus()
    End Sub

    Private Sub Cmd_MB_KOT_Remark_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_KOT_Remark.Click
        ' Hides the panel; the note stays until a save clears it.
        Pnl_KOT_Remark.Visible = False
        Txt_Item_CD.Focus()
    End Sub

    Private Sub Cmd_MB_KOT_Remark_KeyBoard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_KOT_Remark_KeyBoard.Click
        Txt_KOT_Remark.Text = XX_Keyboard("KOT Note", Txt_KOT_Remark.Text)
    End Sub

    ''' <summary>
    ''' The selected line, if not saved yet; 0 after a message otherwise.
    ''' </summary>
    Private Function XX_Unsaved_Row() As Integer
        ' Row 0 is the header. A stored line or no selection returns 0, which callers treat as
        ' "stop".
        If fg1.Row >= 1 AndAlso (fg1(fg1.Row, fg1.Cols.IndexOf("Record_No")) & "").ToString.Trim = "" Then Return fg1.Row
        XX_Message("Please select a line not saved yet......!")
        Return 0
    End Function

    ''' <summary>
    ''' Notes (non-barcode items) for the selected line, added below it at its quantity.
    ''' </summary>
    Private Sub Cmd_MB_Notes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Notes.Click
        Dim R As Integer = XX_Unsaved_Row()
        If R = 0 Then Exit Sub
        Dim F_Notes As New Frm_Remark_Selection(fg1(R, fg1.Cols.IndexOf("Code")) & "", fg1(R, fg1.Cols.IndexOf("Name")) & "")
        F_Notes.ShowDialog()
        For Each X_Note As DataRow In F_Notes.XX_Selected_Item_DS.Tables(0).Rows
            ' Each note is inserted at the selected line's quantity, so a line of 3 gets notes of
            ' 3.
            X_Default_Qty = Val(fg1(R, fg1.Cols.IndexOf("Qty")) & "")
            Insert_Item(X_Note("Code") & "|ITEM|No|" & X_Note("ItemID") & "|Single|" & X_Note("Name") & "|" & X_Note("Name"), X_Note("Name") & "", 0, 0, 0, "", "", 0)
        Next
        F_Notes.Dispose()
        ' The default quantity goes back to 1 so the next item is not affected.
        X_Default_Qty = 1
    End Sub

    Private Sub Cmd_MB_IMEI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_IMEI.Click
        Dim R As Integer = XX_Unsaved_Row()
        If R = 0 Then Exit Sub
        ' Both serials are asked in turn, each starting from the value already on the line.
        fg1(R, fg1.Cols.IndexOf("IMEI1_NO")) = XX_Keyboard("Serial 1 / IMEI 1", fg1(R, fg1.Cols.IndexOf("IMEI1_NO")) & "")
        fg1(R, fg1.Cols.IndexOf("IMEI2_NO")) = XX_Keyboard("Serial 2 / IMEI 2", fg1(R, fg1.Cols.IndexOf("IMEI2_NO")) & "")
    End Sub

    Private Sub Cmd_MN_Service_Provider_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MN_Service_Provider.Click
        Dim R As Integer = XX_Unsaved_Row()
        If R = 0 Then Exit Sub
        Dim F_Provider As New Frm_FI_Service_Provider_SELECTION(fg1(R, fg1.Cols.IndexOf("Code")) & "", fg1(R, fg1.Cols.IndexOf("Name")) & "", Val(fg1(R, fg1.Cols.IndexOf("ItemID")) & ""))
        F_Provider.ShowDialog()
        ' The selection is expected as "name::id"; "Stylist::12" gives the name "Stylist" and the
        ' ID 12.
        Dim X_Provider() As String = Split(F_Provider.XX_Selected_ServiceID, "::")
        F_Provider.Dispose()
        ' A result with fewer than two parts, such as an empty one, leaves the line unchanged.
        If X_Provider.Length < 2 Then Exit Sub
        fg1(R, fg1.Cols.IndexOf("SERVICE_PROVIDER_NAME")) = X_Provider(0).Trim
        fg1(R, fg1.Cols.IndexOf("SERVICE_PROVIDER_ID")) = Val(X_Provider(1))
    End Sub

    ''' <summary>
    ''' A service of the customer's package, added without a rate against that package.
    ''' </summary>
    Private Sub Cmd_Mb_Take_Package_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Mb_Take_Package.Click
        Dim X_Err As String = ""
        If Val(lbl_CustomerID.Text) = 0 Then
            XX_Message("Please select the Customer first......!")
            Exit Sub
        End If
        Dim F_Package As New FI_Package_Selection(Val(lbl_CustomerID.Text))
        F_Package.ShowDialog()
        ' The selection is read only if the dialog is still undisposed, was confirmed and has a
        ' row chosen.
        If F_Package.IsDisposed = False AndAlso F_Package.XXSelected AndAlso F_Package.fg1.Row > 0 Then
            Dim X_ItemID As Long = Val(F_Package.fg1(F_Package.fg1.Row, F_Package.fg1.Cols.IndexOf("itemID")) & "")
            Dim X_Ds As DataSet = GetDataSet_With_Parameters("select ITEM_CD,ITEM_DESC from FI_ITMMAST where ItemID=?", X_Err, X_ItemID)
            If X_Ds IsNot Nothing AndAlso X_Ds.Tables(0).Rows.Count > 0 Then
                Dim X_Name As String = X_Ds.Tables(0).Rows(0)("ITEM_DESC").ToString.Trim
                ' The package ID from the dialog goes with the item, and the rate arguments are 0.
                Insert_Item(X_Ds.Tables(0).Rows(0)("ITEM_CD").ToString.Trim & "|ITEM|No|" & X_ItemID & "|Single|" & X_Name & "|" & X_Name, X_Name & "::0", 0, 0, 0, "", "", Val(F_Package.fg1(F_Package.fg1.Row, F_Package.fg1.Cols.IndexOf("PackageID")) & ""))
                ' The package record is written on the grid's last row.
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("PackageRecordID")) = Val(F_Package.fg1(F_Package.fg1.Row, F_Package.fg1.Cols.IndexOf("RecordID")) & "")
            End If
        End If
        ' Disposes the dialog only if it is not disposed already.
        If F_Package.IsDisposed = False Then F_Package.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the receipt of this station's last settled bill again.
    ''' </summary>
    Private Sub Cmd_Print_Last_Settled_Bill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Print_Last_Settled_Bill.Click
        Dim X_Err As String = ""
        ' The highest REF_NO settled at this station.
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select max(REF_NO) from FI_giishead_SETTLED where StationID=?", X_Err, M_FI_StationMaster.StationID)
        ' With no settled bills, max returns null; Val of null & "" is 0, so the message is shown.
        If X_Ds Is Nothing OrElse Val(X_Ds.Tables(0).Rows(0)(0) & "") = 0 Then
            XX_Message("Sorry no Settled Bill found......!")
            Exit Sub
        End If
        M_Proc_Print_Receipt(X_Ds.Tables(0).Rows(0)(0).ToString)
    End Sub

    ''' <summary>
    ''' Shows or hides the stock on the item buttons.
    ''' </summary>
    Private Sub Cmd_Stock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Stock.Click
        ' Any Tag other than "ON" becomes "ON", and "ON" becomes "OFF".
        Cmd_Stock.Tag = IIf(Cmd_Stock.Tag.ToString = "ON", "OFF", "ON")
        If lbl_Stock_Display IsNot Nothing Then
            For Each X_Label As Label In lbl_Stock_Display
                If X_Label IsNot Nothing Then X_Label.Visible = (Cmd_Stock.Tag.ToString = "ON")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Item buttons with or without their pictures.
    ''' </summary>
    Private Sub Cmd_MB_Picture_View_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Picture_View.Click
        XX_Pictures_Off = Not XX_Pictures_Off
        ' The caption names what the next click will do.
        Cmd_MB_Picture_View.Text = IIf(XX_Pictures_Off, "Pic. On", "Pic. Off")
        ' The same group is redrawn so its buttons follow the new setting; with no group shown,
        ' nothing is redrawn.
        If XX_Current_Grp_Cd <> "" Then Fill_Items_As_Per_Group(XX_Current_Grp_Cd, XX_Current_Grp_Name)
    End Sub

    ''' <summary>
    ''' Item entry on the on-screen keyboard.
    ''' </summary>
    Private Sub Cmd_Key_PAD_ON_OFF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Key_PAD_ON_OFF.Click
        Txt_Item_CD.Text = XX_Keyboard("Item Code", "")
        ' The typed code takes the same path as pressing Enter in the code box.
        Txt_item_Cd_Click_Event(Txt_Item_CD)
    End Sub

    Private Sub Cmd_LookUp_FI_Itmmast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_LookUp_FI_Itmmast.Click
        ' Lists active items, marked 'A' or 'Active', and leaves out modifiers.
        Dim X_Sql As String = "select ITEM_CD as [Code],ITEM_DESC as [Name],SALE_PRICE as [Price] from FI_ITMMAST where (ACTIVE_INACTIVE='A' or ACTIVE_INACTIVE='Active') and Product_Mode <> 'Modifier' order by ITEM_DESC"
        Dim F_Help As New Frm_Help("Item List", X_Sql, Nothing, Nothing, Me, Nothing, "")
        F_Help.ShowDialog()
        ' The code is taken only when an item was chosen.
        If F_Help.X_Selected = True Then
            Txt_Item_CD.Text = F_Help.fg1(F_Help.fg1.Row, F_Help.fg1.Cols.IndexOf("Code")) & ""
            Txt_item_Cd_Click_Event(Txt_Item_CD)
        End If
        F_Help.Dispose()
    End Sub

    Private Sub Cmd_LookUp_Inventory_Stock_List_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_LookUp_Inventory_Stock_List.Click
        ' Single quotes in the location code are doubled so it stays one SQL literal; "O'K"
        ' becomes "O''K".
        Dim X_Sql As String = "select a.item_cd as [ItemCode],b.item_desc as [Name],a.cl_stk as [Stock] from tbl_stkitems a,itmmast b where a.item_cd=b.item_cd and a.loc_code='" & (M_Company_Data.Ixbevo_Loc_Code & "").Replace("'", "''") & "' order by b.item_desc"
        Dim F_Help As New Frm_Help("Stock List", X_Sql, Nothing, Nothing, Me, Nothing, "")
        F_Help.ShowDialog()
        F_Help.Dispose()
    End Sub

    ''' <summary>
    ''' The bill's lines with their tax break-up.
    ''' </summary>
    Private Sub Label7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label7.Click
        ' The grid itself is handed to the detail view, unsaved lines included.
        Dim F_Detail As New Frm_Bill_Detail_View_Before_Save(lbl_bill_no.Text, True, fg1, Nothing)
        F_Detail.ShowDialog()
        F_Detail.Dispose()
    End Sub

    Private Sub lbl_Station_ID_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbl_Station_ID.Click
        Dim F_Station As New Frm_Station_Detail("Station ID : " & M_FI_StationMaster.StationID & vbCrLf & "Station Name : " & M_FI_StationMaster.StationName & vbCrLf & "Computer : " & M_ComputerName)
        F_Station.ShowDialog()
        F_Station.Dispose()
    End Sub

    ''' <summary>
    ''' The scale's weight becomes the quantity of the next item.
    ''' </summary>
    Private Sub Lbl_Weight_From_Weighing_Scale_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Lbl_Weight_From_Weighing_Scale.Click
        ' Only a positive weight replaces the default quantity.
        If Val(Lbl_Weight_From_Weighing_Scale.Text) > 0 Then X_Default_Qty = Val(Lbl_Weight_From_Weighing_Scale.Text)
        Txt_Item_CD.Focus()
    End Sub

    Private Sub Timer_Weighing_Scale_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer_Weighing_Scale.Tick
        ' Copies the last weight kept by the shared variable; nothing is read from the scale here.
        Lbl_Weight_From_Weighing_Scale.Text = M_Pass_Weighing_Scale_Weight
    End Sub

    Private Sub Pic_PLUS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_PLUS.Click
        Call Plus_Minus_Actions("+")
        Txt_Item_CD.Focus()
    End Sub

    ''' <summary>
    ''' A new bill shows the time it is being taken.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' A stored bill keeps the date it was loaded with.
        If XX_Bill_No = 0 Then lbl_Bill_Date.Text = Format(Now, M_Date_Format & " hh:mm tt")
    End Sub

    ''' <summary>
    ''' The code box keeps the focus for scanners, unless a text box of the screen is being typed in.
    ''' </summary>
    Private Sub Timer_For_TxtItemCD_Focus_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer_For_TxtItemCD_Focus.Tick
        ' Acts only while this form holds the focus, so other windows are left alone. TextBoxBase
        ' covers both TextBox and RichTextBox.
        If Me.ContainsFocus AndAlso Not TypeOf Me.ActiveControl Is TextBoxBase Then Txt_Item_CD.Focus()
    End Sub

    ''' <summary>
    ''' Enter takes the code; F10 saves, F11 prints the bill, Esc leaves the screen.
    ''' </summary>
    Private Sub Txt_Item_CD_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Txt_Item_CD.KeyDown
        ' Each key is tested on its own. Escape goes through PerformClick so the cancel button's
        ' own handler runs.
        If e.KeyCode = Keys.Enter Then Txt_item_Cd_Click_Event(Txt_Item_CD)
        If e.KeyCode = Keys.F10 Then Cmd_Save_Click(Cmd_Save, e)
        If e.KeyCode = Keys.F11 Then Cmd_MB_Bill_Print_Click(Cmd_MB_Bill_Print, e)
        If e.KeyCode = Keys.Escape Then Cmd_MB_Cancel.PerformClick()
    End Sub

    ''' <summary>
    ''' Double-clicking a line asks for its new quantity.
    ''' </summary>
    Private Sub fg1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles fg1.DoubleClick
        ' Row 0 is the header, so a double-click there does nothing.
        If fg1.Row >= 1 Then Plus_Minus_Actions("C")
    End Sub

    ''' <summary>
    ''' The pole display shows the selected line.
    ''' </summary>
    Private Sub fg1_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles fg1.RowColChange
        Dim X_Err As String = ""
        ' Skipped during the load, on the header row, and when the grid has no Name column.
        If X_LoadFirstTime Or fg1.Row < 1 Or fg1.Cols.IndexOf("Name") < 0 Then Exit Sub
        ' The second line reads as quantity times rate, for example "2 x 15.00".
        M_Pole_Display_Write_Message(fg1(fg1.Row, fg1.Cols.IndexOf("Name")) & "", (fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) & "") & " x " & (fg1(fg1.Row, fg1.Cols.IndexOf("Rate")) & ""), X_Err)
    End Sub

End Class
