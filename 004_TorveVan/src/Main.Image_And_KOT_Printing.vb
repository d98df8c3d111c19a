Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
''' <summary>
''' Printing: pictures of bills and receipts, KOT tickets, the other pay/receive voucher and the
''' Crystal report documents.
''' </summary>
Partial Module Main

    ''' <summary>
    ''' A PrisaTroTrans on this station's database, for the routines Module Main hands on to it.
    ''' </summary>
    Private Function M_Proc_New_PrisaTroTrans() As PrisaTro.PrisaTroTrans
        Return New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
    End Function

    ''' <summary>
    ''' Renders bill XX_Ref_no with the saved bill design into a picture file and puts its path in
    ''' XXX_Invoice_Receipt_Image_File. A blank or non-numeric number renders nothing.
    ''' </summary>
    Public Sub M_Proc_Print_Invoice_IMAGE(ByVal XX_Ref_no As String)
        Dim X_Return_Message As String = ""
        If Val(XX_Ref_no) <= 0 Then Exit Sub
        If M_Proc_New_PrisaTroTrans().M_Proc_Print_Invoice_IMAGE(XX_Ref_no.Trim, "Design", XXX_Invoice_Receipt_Image_File, M_FI_StationMaster.StationID, X_Return_Message) = False Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Return_Message, "", True, 0, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Renders settled receipt XX_Ref_no with the saved receipt design (M_Proc_Print_Receipt_01) on
    ''' the page settings of station X_Station_ID's receipt printer into the picture file named by
    ''' XXX_Invoice_Receipt_Image_File, and puts the path of the file made in
    ''' XXX_Invoice_Receipt_Created_Image_File ("" when none was made, after a message).
    ''' </summary>
    Public Sub M_Proc_Print_Receipt_IMAGE(ByVal XX_Ref_no As String, ByVal X_Station_ID As Int16)
        Dim X_Error As String = ""
        XXX_Invoice_Receipt_Created_Image_File = ""
        Dim X_DS As DataSet = GetDataSet_With_Parameters("select ref_no from FI_giishead_SETTLED where ref_no = ?", X_Error, Val(XX_Ref_no))
        If X_DS Is Nothing Then Exit Sub
        If X_DS.Tables(0).Rows.Count = 0 Then X_Error = "Sorry Invoice No : " & XX_Ref_no & " not available........!"
        If X_Error = "" Then
            XXX_Invoice_No = XX_Ref_no.Trim
            X_DS = GetDataSet_With_Parameters("select ReceiptPrinterName from FI_StationMaster where StationID = ?", X_Error, X_Station_ID)
            Try
                If X_DS IsNot Nothing AndAlso X_DS.Tables(0).Rows.Count > 0 AndAlso X_DS.Tables(0).Rows(0).Item(0).ToString.Trim <> "" Then
                    prn_Image.PrinterSettings.PrinterName = X_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
                IO.Directory.CreateDirectory(Strings.Left(XXX_Invoice_Receipt_Image_File, InStrRev(XXX_Invoice_Receipt_Image_File, "\") - 1))
                ' The preview controller keeps the rendered page in memory instead of printing it.
                prn_Image.PrintController = ppc_Image
                AddHandler prn_Image.PrintPage, AddressOf M_Proc_Print_Receipt_01
                prn_Image.Print()
                Dim X_Pages() As PreviewPageInfo = ppc_Image.GetPreviewPageInfo()
                X_Pages(X_Pages.Length - 1).Image.Save(XXX_Invoice_Receipt_Image_File, ImageFormat.Jpeg)
                XXX_Invoice_Receipt_Created_Image_File = XXX_Invoice_Receipt_Image_File
            Catch ex As Exception
                X_Error = ex.Message.Trim
            Finally
                RemoveHandler prn_Image.PrintPage, AddressOf M_Proc_Print_Receipt_01
                prn_Image.PrintController = New StandardPrintController
            End Try
        End If
        If X_Error <> "" Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Makes the picture of settled receipt XX_Inv_No as InvoicesImage\REC_&lt;number&gt;.jpg beside the
    ''' program and shows it when X_Display_Image is True. Returns False with X_Error set when no
    ''' picture was made.
    ''' </summary>
    Public Function M_Proc_Create_Image_Receipt(ByVal XX_Inv_No As String, ByVal X_Display_Image As Boolean, ByRef X_Error As String) As Boolean
        X_Error = ""
        If Val(XX_Inv_No) <= 0 Then
            X_Error = "Sorry Invoice No : " & XX_Inv_No & " not available........!"
            Return False
        End If
        XXX_Invoice_Receipt_Image_File = My.Application.Info.DirectoryPath & "\InvoicesImage\REC_" & Strings.Right("000000" & Str(Val(XX_Inv_No)).Trim, 8) & ".jpg"
        M_Proc_Print_Receipt_IMAGE(XX_Inv_No.Trim, M_FI_StationMaster.StationID)
        If XXX_Invoice_Receipt_Created_Image_File = "" Then
            X_Error = "File not created.....!"
            Return False
        End If
        If X_Display_Image Then
            Dim F_I_Disp As New Frm_Image_Display(XXX_Invoice_Receipt_Created_Image_File, "ReceiptDesign")
            F_I_Disp.ShowDialog()
            F_I_Disp.Dispose()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Prints KOT X_KOT_No through PrisaTroTrans.M_Proc_KOT_Print (every kitchen printer, then the
    ''' P1 to P5 copies) and shows its message when it fails.
    ''' </summary>
    Public Sub Print_KOT_FROM_DLL(ByVal X_KOT_No As Long)
        Dim X_Return_String As String = ""
        If M_Proc_New_PrisaTroTrans().M_Proc_KOT_Print(X_KOT_No, M_Company_Data.LOC_CODE, M_ComputerName, M_Proc_Get_Local_IP(), GetMacAddress(), M_Window_User_Name,
                                                      M_User_Name, M_FI_StationMaster.StationID, X_Return_String, "") = False Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Return_String, "", True, 0, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the work table X_Table_File_Name from the items of KOT X_KOT_No, with the printer of
    ''' each item's kitchen (Printer_Name) and of its additional kitchens (P1 to P5). Barcode items
    ''' without a printer are dropped; a non-barcode item prints on the printer of the row before it.
    ''' Returns False, after a message unless the request came from a PDT, when the table cannot be
    ''' built, is empty, or its first row has no printer.
    ''' </summary>
    Private Function Pre_Proce_For_KOT_Printing(ByVal X_KOT_No As Long, ByVal X_Table_File_Name As String) As Boolean
        Dim X_Sql As String = ""
        Dim X_Error As String = ""
        ' SELECT INTO needs the table to be absent; on the first run there is nothing to drop.
        ExecuteSQL("drop table " & X_Table_File_Name, X_Error)
        X_Sql = "select a.REF_NO,a.REF_DATE,a.PARTY_CD,Discount_Amount,TOTAL_VALUE,CLEARED_AMOUNT,a.Party_Detail_Party_cd,a.StationID,a.StationName,a.userID,a.userName,a.PAX" _
              & ",a.D_C_P_REF_NO,a.D_C_P_MODE,ITEM_CD,Record_No,FTR_REF_DATE,FTR_REF_TIME,QTY,UNIT,Rate,item_desc,Tax01_Per,Tax02_Per,b.KOTNO" _
              & ",b.StationID AS [StationID2],b.StationName AS [StationName2],b.userID AS [userID2],b.userName AS [userName2]" _
              & ",(select y.Printer_Name from fi_itmmast x,kitchen_master y where x.item_cd=b.item_cd and x.kitchen_no = y.kitchen_no) as [Printer_Name]" _
              & ",(SELECT bar_code_non_bar_code FROM fi_ITMMAST WHERE ITEM_cD=b.ITEM_CD) AS [BAR_NONBAR],b.KOT_Print_Seq_No as [Print_Copy_No],' ' AS [Finish]" _
              & ",a.OrderType,a.Bill_Note,(select item_desc_sl from fi_itmmast where item_cd = b.item_cd) as [Desc_other_Language]"
        For Each X_P As String In {"P1", "P2", "P3", "P4", "P5"}
            X_Sql &= ",(select y.Printer_Name from fi_itmmast x,kitchen_master y where x.item_cd=b.item_cd and x." & X_P & " = y.kitchen_no) as [" & X_P & "]"
        Next
        X_Sql &= ",'0' as [SubPriter] into " & X_Table_File_Name & " from FI_giishead a, FI_giisftr b where a.ref_no = b.ref_no and b.kotno = ? order by record_no"
        ExecuteSQL_With_Parameters(X_Sql, X_Error, X_KOT_No)
        If X_Error <> "" Then X_Error = "Sorry Record not created........! Error :  " & X_Error
        If X_Error = "" Then
            For Each X_Sql In {"delete from " & X_Table_File_Name & " where BAR_NONBAR='B' and (Printer_Name='NA' or Printer_Name is null or Printer_Name='')",
                               "update " & X_Table_File_Name & " set Printer_Name='' where BAR_NONBAR='N'",
                               "update " & X_Table_File_Name & " set P1='' where P1='NA'", "update " & X_Table_File_Name & " set P2='' where P2='NA'",
                               "update " & X_Table_File_Name & " set P3='' where P3='NA'", "update " & X_Table_File_Name & " set P4='' where P4='NA'",
                               "update " & X_Table_File_Name & " set P5='' where P5='NA'"}
                ExecuteSQL(X_Sql, X_Error)
                If X_Error <> "" Then Exit For
            Next
        End If
        If X_Error = "" Then
            Dim X_DS As DataSet = GetDataSet("select Record_no,Printer_Name,item_desc from " & X_Table_File_Name & " order by Record_no", X_Error, "", False)
            If X_Error = "" AndAlso X_DS.Tables(0).Rows.Count = 0 Then X_Error = "Record not found......!"
            Dim X_Printer As String = ""
            If X_Error = "" Then
                For Each X_Row As DataRow In X_DS.Tables(0).Rows
                    If X_Row("Printer_Name").ToString.Trim <> "" Then
                        X_Printer = X_Row("Printer_Name").ToString.Trim
                    ElseIf X_Printer = "" Then
                        X_Error = "Printer not defined at Item OR item " & X_Row("item_desc").ToString.Trim & " may have Non-BarCode,Please change to Barcode ........!"
                        Exit For
                    Else
                        ExecuteSQL_With_Parameters("update " & X_Table_File_Name & " set Printer_Name = ? where Record_no = ?", X_Error, X_Printer, X_Row("Record_no"))
                        If X_Error <> "" Then Exit For
                    End If
                Next
            End If
        End If
        If X_Error = "" Then Return True
        If XXX_Request_From_PDT = False Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
        End If
        Return False
    End Function

    ''' <summary>
    ''' Prints the extra copies of the additional-kitchen column XPName (P1 to P5) of the KOT work
    ''' table: one ticket (M_Proc_Print_KOT_01) on each distinct printer named in that column, holding
    ''' the rows for that printer and the non-barcode rows after them. A printer named NA ends the
    ''' run; a failing printer shows its error and the others still print.
    ''' </summary>
    Private Sub Print_KOT03(ByVal X_Table_File_Name As String, ByVal XPName As String)
        Dim X_Error As String = ""
        Dim X_DS As DataSet = GetDataSet("select distinct " & XPName & " from " & X_Table_File_Name & " where " & XPName & " <> ''", X_Error, "", False)
        If X_Error <> "" Then Exit Sub
        XXX_KOT_Table_Name = X_Table_File_Name
        For Each X_Row As DataRow In X_DS.Tables(0).Rows
            XXX_KOT_Printer_Name = X_Row(0).ToString.Trim
            If XXX_KOT_Printer_Name = "NA" Then Exit For
            ExecuteSQL_With_Parameters("update " & X_Table_File_Name & " set Printer_Name = ? where " & XPName & " = ?", X_Error, XXX_KOT_Printer_Name, XXX_KOT_Printer_Name)
            ' Each non-barcode row goes with the latest barcode row above it.
            Dim X_Printer As String = ""
            For Each X_Item As DataRow In GetDataSet("select Record_No,BAR_NONBAR,Printer_Name from " & X_Table_File_Name & " order by Record_no", X_Error, "", False).Tables(0).Rows
                If X_Item("BAR_NONBAR").ToString.Trim = "B" Then X_Printer = X_Item("Printer_Name").ToString.Trim
                If X_Item("BAR_NONBAR").ToString.Trim = "N" AndAlso X_Printer <> "" Then
                    ExecuteSQL_With_Parameters("update " & X_Table_File_Name & " set Printer_Name = ? where Record_No = ?", X_Error, X_Printer, X_Item("Record_No"))
                End If
            Next
            Try
                Dim m_Print1 As New Printing.PrintDocument
                AddHandler m_Print1.PrintPage, AddressOf M_Proc_Print_KOT_01
                m_Print1.PrinterSettings.PrinterName = XXX_KOT_Printer_Name
                m_Print1.PrintController = New StandardPrintController
                m_Print1.Print()
            Catch ex As Exception
                Dim MB As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim & " At Additional Printer: " & XPName, "", True)
                MB.ShowDialog() : MB.Dispose()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' PrintPage handler for a kitchen ticket: the rows of the work table XXX_KOT_Table_Name whose
    ''' Printer_Name is XXX_KOT_Printer_Name, laid out by FI_KOT_FOMAT_DESIGN: header fields, then
    ''' item and quantity lines, then the bill note, time and steward.
    ''' </summary>
    Private Sub M_Proc_Print_KOT_01(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        Dim x_Err_String As String = ""
        Dim Font As New Font("Arial", 11)
        Dim Y_axis As Double = 0
        Dim X_Axis As Double = 0
        Dim X_Print_String As String = ""
        Dim StrFormat As New StringFormat
        Dim BoundaryPaths As Brush = Brushes.Black
        Dim x_Left1, x_Left2, x_top1, x_top2, x_Y_Axis_While_Printing_Detail_Starts As Single
        Dim X_Line_Height As Single

        Dim x_ds As DataSet = GetDataSet_With_Parameters("select * from " & XXX_KOT_Table_Name & " where Printer_Name = ? order by Record_no", x_Err_String, XXX_KOT_Printer_Name.Trim)
        If x_ds Is Nothing OrElse x_ds.Tables(0).Rows.Count = 0 Then Exit Sub

        Dim x_ds_FORMAT As DataSet = GetDataSet("select * from FI_KOT_FOMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True'", x_Err_String, "", True)
        For x_i As Int16 = 0 To x_ds_FORMAT.Tables(0).Rows.Count - 1
            M_Proc_Print_Invoice_02(x_ds_FORMAT, x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_NAME").ToString.Trim, Font, Y_axis, X_Axis, BoundaryPaths, StrFormat)
            X_Print_String = M_Proc_Print_Invoice_03(x_ds_FORMAT, x_ds, x_i)
            If X_Print_String.Trim = "LINE" Then
                args.Graphics.DrawLine(Pens.Black, 0, CSng(Y_axis), CSng(X_Axis + 350), CSng(Y_axis))
                x_Y_Axis_While_Printing_Detail_Starts = Y_axis + args.Graphics.MeasureString(X_Print_String, Font).Height
            ElseIf X_Print_String.Trim <> "" Then
                args.Graphics.DrawString(X_Print_String, Font, BoundaryPaths, CSng(X_Axis), CSng(Y_axis), StrFormat)
            End If
        Next

        x_ds_FORMAT = GetDataSet("select * from FI_KOT_FOMAT_DESIGN WHERE F_REPORT_PART='Grp_Detail' AND F_VISIBLE='True'", x_Err_String, "", True)
        For Each X_Row As DataRow In x_ds_FORMAT.Tables(0).Rows
            If X_Row("F_NAME").ToString.Trim = "TXT_ITEM_TEXT" Then x_Left1 = Val(X_Row("F_LEFT").ToString) : x_top1 = Val(X_Row("F_TOP").ToString)
            If X_Row("F_NAME").ToString.Trim = "TXT_QTY_TEXT" Then x_Left2 = Val(X_Row("F_LEFT").ToString) : x_top2 = Val(X_Row("F_TOP").ToString)
        Next
        M_Proc_Print_Invoice_02(x_ds_FORMAT, "TXT_ITEM_TEXT", Font, Y_axis, X_Axis, BoundaryPaths, StrFormat)
        args.Graphics.DrawString("ITEM", Font, BoundaryPaths, x_Left1, x_Y_Axis_While_Printing_Detail_Starts, StrFormat)
        args.Graphics.DrawString("QTY", Font, BoundaryPaths, x_Left2, x_Y_Axis_While_Printing_Detail_Starts, StrFormat)
        X_Line_Height = args.Graphics.MeasureString("QTY", Font).Height
        x_Y_Axis_While_Printing_Detail_Starts += X_Line_Height
        args.Graphics.DrawLine(Pens.Black, 0, x_Y_Axis_While_Printing_Detail_Starts, 350, x_Y_Axis_While_Printing_Detail_Starts)

        ' Each item takes one line, a second when its name is longer than
        ' M_Max_Item_Desc_Charactors_In_Line, and one more for its name in the second language.
        For Each X_Row As DataRow In x_ds.Tables(0).Rows
            X_Print_String = X_Row("ITEM_desc").ToString.Trim
            args.Graphics.DrawString(Strings.Left(X_Print_String, M_Max_Item_Desc_Charactors_In_Line), Font, BoundaryPaths, x_Left1, x_top1, StrFormat)
            args.Graphics.DrawString(X_Row("QTY").ToString.Trim, Font, BoundaryPaths, x_Left2, x_top2, StrFormat)
            For Each X_Next_Line As String In {Mid(X_Print_String, M_Max_Item_Desc_Charactors_In_Line + 1), X_Row("Desc_other_Language").ToString.Trim}
                If X_Next_Line.Trim <> "" Then
                    x_top1 += X_Line_Height : x_top2 += X_Line_Height
                    args.Graphics.DrawString(X_Next_Line, Font, BoundaryPaths, x_Left1, x_top1, StrFormat)
                End If
            Next
            x_top1 += X_Line_Height : x_top2 += X_Line_Height
        Next
        args.Graphics.DrawLine(Pens.Black, 0, x_top1, x_Left1 + 350, x_top1)
        x_top1 += X_Line_Height

        For Each X_Footer As String In {IIf(x_ds.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim <> "", "Ref.:" & x_ds.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim, ""),
                                        "DT: " & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt"), ".", ".", ".",
                                        "Steward : " & x_ds.Tables(0).Rows(0).Item("UserName2").ToString.Trim, ".."}
            If X_Footer <> "" Then
                args.Graphics.DrawString(X_Footer, Font, BoundaryPaths, x_Left1, x_top1)
                x_top1 += X_Line_Height
            End If
        Next
    End Sub

    ''' <summary>
    ''' PrintPage handler for the voucher of one other payment or receipt, FI_PAY_REC_OTHERS row
    ''' XXX_Record_ID: company heading, voucher number, date, to or from whom, amount, notes and
    ''' cashier. A negative amount is a payment, as the cash settlement slip reads it. Nothing is
    ''' drawn when the row is missing.
    ''' </summary>
    Private Sub Print_FI_PAY_REC_OTHERS_01(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        Dim Msg As String = ""
        Dim l_Font As New Font("Arial", 11)
        Dim mybrush As Brush = Brushes.Black
        Dim CY As Single = 0
        Dim DS_PR As DataSet = GetDataSet_With_Parameters("select Record_ID,Server_DateTime,Amount,Pay_To,Pay_Notes,Cashier_Name from FI_PAY_REC_OTHERS where Record_ID = ?", Msg, XXX_Record_ID)
        If DS_PR Is Nothing OrElse DS_PR.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim X_Row As DataRow = DS_PR.Tables(0).Rows(0)
        Dim X_Payment As Boolean = Val(X_Row("Amount").ToString) < 0
        For Each Fd As String In {M_Company_Data.Name, M_Company_Data.Add1, M_Company_Data.Add2, " ",
                                  IIf(X_Payment, "PAYMENT VOUCHER", "RECEIPT VOUCHER"), "===============================",
                                  "Voucher No : " & X_Row("Record_ID").ToString.Trim,
                                  "DT : " & Format(X_Row("Server_DateTime"), "dd-MMM-yyyy hh:mm tt"),
                                  IIf(X_Payment, "Pay : ", "Rec : ") & X_Row("Pay_To").ToString.Trim,
                                  "Amount : " & FormatNumber(Math.Abs(Val(X_Row("Amount").ToString)), M_Company_Data.Rate_Decimal),
                                  "Notes : " & X_Row("Pay_Notes").ToString.Trim, "===============================",
                                  "Cashier : " & X_Row("Cashier_Name").ToString.Trim, " ", " ", "Signature : ____________________"}
            args.Graphics.DrawString(Fd, l_Font, mybrush, 10, CY)
            CY += args.Graphics.MeasureString(Fd & ".", l_Font).Height
        Next
    End Sub

    ''' <summary>
    ''' Loads report file X_Report_File into a report document with data X_DS and the parameters
    ''' named in X_Parameter_Name set to the values at the same index of X_Parameter_Value. A report
    ''' that cannot be loaded comes back with X_Error set. X_Sel_PlNo carries no record selection
    ''' here: every caller passes a single empty entry.
    ''' </summary>
    Public Function GetCrystalReportDoc(ByVal X_Report_File As String, ByVal X_DS As DataSet, ByVal X_Parameter_Name() As String, ByVal X_Parameter_Value() As String,
                                        ByVal X_Sel_PlNo() As String, ByRef X_Error As String) As ReportDocument
        Dim X_Report As New ReportDocument
        X_Error = ""
        Try
            X_Report.Load(X_Report_File)
            X_Report.SetDataSource(X_DS)
            For X_I As Integer = 0 To UBound(X_Parameter_Name)
                X_Report.SetParameterValue(X_Parameter_Name(X_I), X_Parameter_Value(X_I))
            Next
        Catch ex As Exception
            X_Error = ex.Message.Trim
        End Try
        Return X_Report
    End Function

End Module
