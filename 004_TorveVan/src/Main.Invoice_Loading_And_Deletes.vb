' Loads a saved invoice into a C1FlexGrid and a set of labels, and also offers two routines that
' wipe transaction or master data. M_Proc_LoadInvoice builds one query that joins each invoice
' header to its lines, in either the open or the settled tables. It fetches the result through the
' TCP server on tablet stations and directly elsewhere. It fills the header labels from the first
' row and adds one grid row per line, then passes the grid to Calc_Total_Value_INVOICE for the
' totals. Along the way it sets module-level state such as M_Mode_Type and M_TCP_IP_PASS_QUERY.
Imports System.Data
Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

Partial Module Main
    ''' <summary>
    ''' Fills fg1 and the passed labels for invoice X_Ref_no; pax and table captions, TXT_TRN_NO and
    ''' Disc_Remark_H may be Nothing and are then skipped, and X_Disc_Per returns the header
    ''' discount percent to the caller as text.
    ''' </summary>
    Public Sub M_Proc_LoadInvoice(X_Ref_no As Int64, ByRef fg1 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef lbl_bill_no As Label, ByRef lbl_Bill_Date As Label, ByRef lbl_pax As Label, ByRef lbl_Station_ID As Label, ByRef lbl_tables As Label, ByRef lbl_user_name As Label, ByRef lbl_Gross_Value As Label, ByRef lbl_Discount_Value As Label, ByRef lbl_Net_Value As Label, ByRef lbl_pax_caption As Label, ByRef lbl_tables_caption As Label, ByRef lbl_CustomerID As Label, Un_Settle As Boolean, ByRef lbl_bill_note As Label, ByRef X_Disc_Per As String, ByRef lbl_TAX_Value As Label, TXT_TRN_NO As TextBox, Disc_Remark_H As TextBox, Optional X_Loc_Code As String = "")
        Dim strSql = "", Sjstr As String = ""
        Dim ds As New Data.DataSet
        Dim Mode_Res As String = ""
        Try
            ' Keeping only row 0 drops the lines of any earlier load, so the numbering in column 0
            ' restarts at 1.
            fg1.Rows.Count = 1
            ' Each result row repeats the header columns (alias a) beside one line's columns
            ' (alias b); the sub-selects add item flags and the service provider's first name for
            ' each line.
            strSql = "select a.REF_NO,a.REF_DATE" & _
                  ",a.PARTY_CD" & _
                  ",a.Discount_Amount" & _
                  ",a.Disc_Per" & _
                  ",a.TOTAL_VALUE" & _
                  ",a.Party_Detail_Party_cd,a.StationID" & _
                  ",a.StationName,a.userID" & _
                  ",a.userName,a.PAX" & _
                  ",a.D_C_P_REF_NO,a.D_C_P_MODE" & _
                  ",a.LOC_CODE " & _
                  ",b.ITEM_CD,b.ITEM_DESC" & _
                  ",b.FTR_REF_DATE" & _
                  ",b.qty,b.rate" & _
                  ",b.STATIONID AS [STATIONID2]" & _
                  ",b.STATIONName AS [STATIONName2]" & _
                  ",b.USERID AS [USERID2]" & _
                  ",b.username AS [username2]" & _
                  ",b.KOTNO" & _
                  ",a.OrderType" & _
                  ",a.Driver_Name" & _
                  ",a.CustomerID,a.Driver_ID,a.bill_note" & _
                  ",(select BAR_CODE_NON_BAR_CODE from FI_Itmmast where item_cd=b.item_cd) as [BARCODENONBARCODE]" & _
                  ",(select Service_Provider_Require from FI_Itmmast where item_cd=b.item_cd) as [ServiceProviderRequire]" & _
                  ",b.Service_Provider_ID" & _
                  ",(select First_name from FI_Service_Provider where Service_Provider_ID=b.Service_Provider_ID) as [Service_Provider_Name]" & _
                  ",b.ItemID" & _
                  ",b.ComboID" & _
                  ",(select IMEI_Req from FI_Itmmast where itemID=b.itemID) as [IMEIReq]" & _
                  ",b.IMEI1" & _
                  ",b.IMEI2" & _
                  ",b.Item_Return_Remark" & _
                  ",b.TAX_Price_Mode" & _
                  ",b.Rate_WOT" & _
                  ",b.TAX1_RAmt" & _
                  ",b.TAX2_RAmt" & _
                  ",b.Rate_WTT" & _
                  ",a.INV_Amount_WO_TAX" & _
                  ",a.INV_Amount_WT_TAX" & _
                  ",a.Gross_Amount" & _
                  ",a.Tax_Amount" & _
                  ",b.TAX1" & _
                  ",b.TAX2" & _
                  ",a.TRN" & _
                  ",b.MC_PER" & _
                  ",b.MC_AMT" & _
                  ",b.SC_PER" & _
                  ",b.SC_AMT" & _
                  ",a.Disc_Remark_H" & _
                  ",b.Name_Display" & _
                  ",b.Record_No"

            ' Un_Settle True reads the open invoice tables, False reads the settled copies, which
            ' have the same columns.
            If Un_Settle = True Then
                strSql = strSql & " from FI_giishead a, FI_giisftr b"
            Else
                strSql &= " from FI_giishead_SETTLED a, FI_GIISFTR_SETTLED b"
            End If

            ' Header and lines must match on both ref_no and loc_code, so lines from another
            ' location with the same number are not joined.
            strSql = strSql & " where a.ref_no = b.ref_no"
            strSql = strSql & " And a.loc_code = b.loc_code"
            strSql = strSql & " And a.ref_no =" & X_Ref_no
            ' The location filter is applied only when a non-blank code is given; single quotes
            ' are doubled so the value stays inside the SQL literal.
            If X_Loc_Code.Trim <> "" Then
                strSql = strSql & " And a.loc_code='" & X_Loc_Code.Replace("'", "''") & "'"
            End If
            ' Ordering by Record_No makes the grid show lines in their stored order.
            strSql = strSql & " order by  Record_No"

            ' Tablet stations send the query through the TCP server, and the query text is also
            ' kept in M_TCP_IP_PASS_QUERY; other stations query the database directly.
            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = strSql
                If GetDataSet_FROM_TCPSERVER(strSql, ds, True, Nothing) = True Then

                End If

            Else
                ds = GetDataSet(strSql, Sjstr, "", True)
            End If


            ' With no rows, the user is told and the sub returns, leaving the grid with only row 0
            ' and every label unchanged.
            If ds.Tables(0).Rows.Count = 0 Then
                Dim MsgBox_Form As New MsgBoxThinkSoft(M_MsgBox_Title, "Invoice : " & X_Ref_no & " not exists in DB.........!", "", True, 0, True)
                MsgBox_Form.ShowDialog()
                MsgBox_Form.Dispose()
                Exit Sub
            End If
            ' OrderType is converted to Short and mapped to the module-wide M_Mode_Type, which
            ' picks how the pax and table labels are used below.
            M_Mode_Type = M_Proc_Mode_Type_Select(CShort(ds.Tables(0).Rows(0)("OrderType").ToString()))

            ' Header values always come from row 0, because every joined row carries the same
            ' header columns.
            If M_Mode_Type = Mode_Type.Dine_IN Then
                lbl_pax.Text = ds.Tables(0).Rows(0).Item("pax").ToString.Trim()
                lbl_tables.Text = ds.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim()
                Mode_Res = "Mode : Dine IN,Selected Table : " & ds.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim()
            End If
            If M_Mode_Type = Mode_Type.Counter Then
                Mode_Res = "Mode : Counter,Selected Counter : " & ds.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim()
                lbl_pax.Visible = False
                lbl_pax.Visible = False
                If Not lbl_pax_caption Is Nothing Then
                    lbl_pax_caption.Visible = False
                End If
            ElseIf M_Mode_Type = Mode_Type.Delivery Then
                If Not lbl_pax_caption Is Nothing Then
                    lbl_pax_caption.Text = "Driver"
                End If
                lbl_pax.Text = ds.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim()
                If Not lbl_tables_caption Is Nothing Then
                    lbl_tables_caption.Text = "Driver ID"
                End If

                lbl_tables.Text = ds.Tables(0).Rows(0).Item("Driver_ID").ToString.Trim()
            ElseIf M_Mode_Type = Mode_Type.Drive_Through Then
                Mode_Res = "Mode : Driver Through"
            ElseIf M_Mode_Type = Mode_Type.Corporate Then
                Mode_Res = "Mode : Corporate"
            ElseIf M_Mode_Type = Mode_Type.Staff Then
                Mode_Res = "Mode : Staff"
            End If
            lbl_bill_no.Text = ds.Tables(0).Rows(0)("ref_no").ToString.Trim()
            ' The label shows the date in M_Date_Format plus 12-hour time, while Tag keeps the
            ' DateTime value itself.
            lbl_Bill_Date.Text = Format(CDate(ds.Tables(0).Rows(0)("ref_date")), M_Date_Format & " hh:mm tt")
            lbl_Bill_Date.Tag = CDate(ds.Tables(0).Rows(0)("ref_date"))
            lbl_Station_ID.Text = ds.Tables(0).Rows(0)("StationID").ToString.Trim()
            ' Every mode except delivery shows D_C_P_REF_NO in the tables label; delivery keeps
            ' the Driver_ID set above.
            If M_Mode_Type <> Mode_Type.Delivery Then lbl_tables.Text = ds.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim()
            lbl_user_name.Text = ds.Tables(0).Rows(0)("UserName").ToString.Trim()
            lbl_CustomerID.Text = ds.Tables(0).Rows(0)("CustomerID").ToString.Trim()
            lbl_bill_note.Text = ds.Tables(0).Rows(0)("bill_note").ToString.Trim()
            X_Disc_Per = ds.Tables(0).Rows(0)("Disc_per").ToString.Trim()
            If Not TXT_TRN_NO Is Nothing Then
                TXT_TRN_NO.Text = ds.Tables(0).Rows(0)("TRN").ToString.Trim()
            End If
            If Not Disc_Remark_H Is Nothing Then
                Disc_Remark_H.Text = ds.Tables(0).Rows(0)("Disc_Remark_H").ToString.Trim()
            End If

            ' Each result row becomes one grid row. Cells are found by column caption through
            ' Cols.IndexOf, so the grid must already define every caption used here.
            For i As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                fg1.Rows.Count += 1
                fg1(fg1.Rows.Count - 1, 0) = fg1.Rows.Count - 1
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Code")) = ds.Tables(0).Rows(i).Item("ITEM_CD").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Name")) = ds.Tables(0).Rows(i).Item("ITEM_DESC").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Qty")) = ds.Tables(0).Rows(i).Item("QTY").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Rate")) = ds.Tables(0).Rows(i).Item("RATE").ToString.Trim()
                ' The strings are converted to numbers before multiplying, e.g. QTY "2" and Rate
                ' "3.5" give 7.
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Amount")) = ds.Tables(0).Rows(i).Item("QTY").ToString.Trim() * ds.Tables(0).Rows(i).Item("Rate").ToString.Trim()

                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("KOTNO")) = ds.Tables(0).Rows(i).Item("KOTNO").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Punch D.Time")) = ds.Tables(0).Rows(i).Item("FTR_REF_DATE").ToString.Trim()


                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("USERID")) = ds.Tables(0).Rows(i).Item("userID2").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("USERNAME")) = ds.Tables(0).Rows(i).Item("userName2").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("STATIONID")) = ds.Tables(0).Rows(i).Item("StationID2").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("STATIONNAME")) = ds.Tables(0).Rows(i).Item("StationName2").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("BAR_CODE_NON_BAR_CODE")) = ds.Tables(0).Rows(i).Item("BARCODENONBARCODE").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Service_Provider_Require")) = ds.Tables(0).Rows(i).Item("ServiceProviderRequire").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Service_Provider_ID")) = ds.Tables(0).Rows(i).Item("Service_Provider_ID").ToString.Trim()
                ' The provider name is copied when the result has a Service_Provider_Name column;
                ' otherwise the cell is blanked.
                If ds.Tables(0).Columns.IndexOf("Service_Provider_Name") > 0 Then
                    fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Service_Provider_Name")) = ds.Tables(0).Rows(i).Item("Service_Provider_Name").ToString.Trim()
                Else
                    fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Service_Provider_Name")) = ""
                End If
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("ItemID")) = ds.Tables(0).Rows(i).Item("ItemID").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("ComboID")) = ds.Tables(0).Rows(i).Item("ComboID").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("IMEI_Req")) = ds.Tables(0).Rows(i).Item("IMEIReq").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("IMEI1_NO")) = ds.Tables(0).Rows(i).Item("IMEI1").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("IMEI2_NO")) = ds.Tables(0).Rows(i).Item("IMEI2").ToString.Trim()

                ' A NULL return remark is stored as an empty string.
                If IsDBNull(ds.Tables(0).Rows(i).Item("Item_Return_Remark")) Then
                    fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Item_Return_Remark")) = ""
                Else
                    fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Item_Return_Remark")) = ds.Tables(0).Rows(i).Item("Item_Return_Remark").ToString.Trim()
                End If
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Rate_WOT")) = ds.Tables(0).Rows(i).Item("Rate_WOT").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("TAX1_RAmt")) = ds.Tables(0).Rows(i).Item("TAX1_RAmt").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("TAX2_RAmt")) = ds.Tables(0).Rows(i).Item("TAX2_RAmt").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Rate_WTT")) = ds.Tables(0).Rows(i).Item("Rate_WTT").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("TAX_Price_Mode")) = ds.Tables(0).Rows(i).Item("TAX_Price_Mode").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("TAX1_Per")) = ds.Tables(0).Rows(i).Item("TAX1").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("TAX2_Per")) = ds.Tables(0).Rows(i).Item("TAX2").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("MC_PER")) = ds.Tables(0).Rows(i).Item("MC_PER").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("MC_AMT")) = ds.Tables(0).Rows(i).Item("MC_AMT").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("SC_PER")) = ds.Tables(0).Rows(i).Item("SC_PER").ToString.Trim()
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("SC_AMT")) = ds.Tables(0).Rows(i).Item("SC_AMT").ToString.Trim()
                ' The display name defaults to the item description and is replaced only when
                ' Name_Display is present, non-NULL and non-blank.
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Name_Display")) = ds.Tables(0).Rows(i).Item("ITEM_DESC").ToString.Trim()
                If ds.Tables(0).Columns.IndexOf("Name_Display") > 0 Then
                    If IsDBNull(ds.Tables(0).Rows(i)("Name_Display")) = False Then
                        If ds.Tables(0).Rows(i)("Name_Display").ToString.Trim <> "" Then
                            fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Name_Display")) = ds.Tables(0).Rows(i).Item("Name_Display").ToString.Trim()
                        End If
                    End If
                End If

                ' Record_No is kept in the grid so each row can be matched back to its stored
                ' line.
                fg1(fg1.Rows.Count - 1, fg1.Cols.IndexOf("Record_No")) = ds.Tables(0).Rows(i).Item("Record_No").ToString.Trim()
            Next

            ' The discount is shown with two decimals when Rate_Decimal is 2 and with three
            ' otherwise, e.g. 1234.5 shows as 1,234.50 or 1,234.500.
            If M_Company_Data.Rate_Decimal = 2 Then
                lbl_Discount_Value.Text = Format(Val(ds.Tables(0).Rows(0)("Discount_Amount").ToString.Trim()), "##,###,#0.00")
            Else
                lbl_Discount_Value.Text = Format(Val(ds.Tables(0).Rows(0)("Discount_Amount").ToString.Trim()), "##,###,#0.000")
            End If
            ' The gross label depends on the first line's TAX_Price_Mode. Exclusive subtracts tax
            ' from gross, e.g. Gross_Amount 105 and Tax_Amount 5 give 100. Inclusive and NA show
            ' gross as stored, and any other value leaves the label as it was.
            If ds.Tables(0).Rows(0).Item("TAX_Price_Mode").ToString.Trim() = "Exclusive" Then
                lbl_Gross_Value.Text = CStr(ds.Tables(0).Rows(0)("Gross_Amount").ToString.Trim() - ds.Tables(0).Rows(0)("Tax_Amount").ToString.Trim())
            End If
            If ds.Tables(0).Rows(0).Item("TAX_Price_Mode").ToString.Trim() = "Inclusive" Then
                lbl_Gross_Value.Text = ds.Tables(0).Rows(0)("Gross_Amount").ToString.Trim()
            End If
            If ds.Tables(0).Rows(0).Item("TAX_Price_Mode").ToString.Trim() = "NA" Then
                lbl_Gross_Value.Text = ds.Tables(0).Rows(0)("Gross_Amount").ToString.Trim()
            End If

            ' This call runs after the grid and the gross and discount labels are filled, so it
            ' receives the loaded lines together with those labels and the net and tax labels.
            Calc_Total_Value_INVOICE(fg1, lbl_Gross_Value, lbl_Net_Value, lbl_Discount_Value, lbl_TAX_Value)
            ds.Clear()
            ds.Dispose()
            Exit Sub
        Catch ex As Exception
            Dim MsgBox_Form As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim(), "", True, 0, True)
            MsgBox_Form.ShowDialog()
            MsgBox_Form.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Opens a PrisaTroTrans with the module's database type, path, server and user, then asks it
    ''' to delete all transactions with the flag False. The success message appears once that call
    ''' returns; there is no Try here, so exceptions reach the caller.
    ''' </summary>
    Public Function Delete_Trasactions() As Boolean
        Dim Class_PrisaTro As New PrisaTro.PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        Class_PrisaTro.M_Proc_Delete_All_Transactions(False)
        MsgBox("SuccessFully Deleted Tranactions.........!", MsgBoxStyle.Information, M_MsgBox_Title)
    End Function
    ''' <summary>
    ''' Opens a PrisaTroTrans the same way and deletes all master data for the current company
    ''' location, using the trimmed LOC_CODE. The message follows the call, and exceptions propagate
    ''' as above.
    ''' </summary>
    Public Function Delete_Masters() As Boolean
        Dim Class_PrisaTro As New PrisaTro.PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        Class_PrisaTro.M_Proc_Delete_All_Masters(M_Company_Data.LOC_CODE.Trim())
        MsgBox("SuccessFully Deleted Masters.........!", MsgBoxStyle.Information, M_MsgBox_Title)
    End Function
End Module
