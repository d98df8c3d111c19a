' Scales a form's controls from an 800 by 600 design size to the current size, applies the shared
' combo and check box styling, and prints invoices and receipts. Resizing walks the control tree
' recursively and scales each control's size, position and font. Invoices print in one of two
' ways: straight to a bill printer through PrisaTroTrans, after configuration and reprint-rights
' checks, or through Crystal Reports, which fills a per-machine temporary table, exports the data
' to XML and prints the report. The receipt routine adds the settled payment rows to the report
' data. Each print routine stores the trimmed reference in the module-level XXX_Invoice_No before
' it queries.
Option Compare Binary
Option Explicit On

Imports System.IO
Imports Newtonsoft.Json
Imports System.Data.SqlClient

Imports System.Security.Cryptography
Imports System.Net.Mail

Partial Module Main


    ''' <summary>
    ''' Recursively scales every child control of X_Form by the ratio of the target size to an 800
    ''' by 600 design size. Each child's own children are then handled with the same Xh and Xw.
    ''' Because a control's position is relative to its parent, one ratio applied at every level
    ''' keeps the layout in proportion.
    ''' </summary>
    Public Sub Proc_Form_Resizing_Second(ByRef X_Form As Windows.Forms.Control, ByVal Xh As Integer, ByVal Xw As Integer)

        Dim FX As Windows.Forms.Form = Nothing
        Dim f As Single
        Dim sx As Double
        Dim sy As Double
        Dim rx As Double
        Dim ry As Double

        ' Example: Xh 768 and Xw 1024 give ry and rx of 1.28, so a control 100 wide at Left 50
        ' becomes 128 wide at Left 64.
        ry = Xh / 600
        rx = Xw / 800

        If FX IsNot Nothing Then
        Else
            For Each z As Windows.Forms.Control In X_Form.Controls
                If z.GetType Is GetType(gTimePickerControl.gTimePicker) Then
                    sy = z.Height
                    sx = z.Width
                End If
                ' From here to the end of the iteration, a failing property set on one control is
                ' skipped so the rest of the tree is still resized. On Error GoTo 0 at the bottom
                ' turns this off again before the next control.
                On Error Resume Next
                If TypeOf z Is Windows.Forms.TreeView Then
                End If

                If z.GetType Is GetType(Windows.Forms.Label) Then

                End If

                ' Exact type comparison is used, so controls derived from ComboBox do not get the
                ' shared combo font and back color.
                If z.GetType() Is GetType(System.Windows.Forms.ComboBox) Then
                    z.Font = General_Variables.M_IXBEVO_FONT_COMBO_001
                    z.BackColor = General_Variables.M_IXBEVO_COLOR_COMBO_BACK
                End If
                If z.GetType() Is GetType(C1.Win.C1List.C1Combo) Then
                    z.Font = General_Variables.M_IXBEVO_FONT_COMBO_001
                    z.BackColor = General_Variables.M_IXBEVO_COLOR_COMBO_BACK
                End If

                If z.GetType Is GetType(Windows.Forms.CheckBox) Then
                    z.Font = General_Variables.M_IXBEVO_FONT_CHECK_BOX_001
                End If

                If z.GetType Is GetType(Windows.Forms.ToolStrip) Then
                    z.BackColor = System.Drawing.Color.SkyBlue
                    z.BackColor = System.Drawing.Color.White
                End If

                ' CInt rounds to the nearest integer, so small controls can drift by a pixel at
                ' each resize.
                z.Width = CInt(z.Width * (rx))
                z.Height = CInt(z.Height * (ry))

                If z IsNot GetType(Windows.Forms.Form) Then
                    z.Top = CInt(z.Top * (ry))
                    z.Left = CInt(z.Left * (rx))
                End If

                ' The font is rebuilt rather than resized in place, because a Font's size cannot
                ' be changed once it exists.
                Dim x2 As New Font(z.Font.Name, z.Font.Size, z.Font.Style)
                f = x2.Size
                f *= CSng(M_Form_Ratio_Font_Size)
                z.Font = New Font(x2.Name, f, x2.Style)
                x2.Dispose()

                ' Text boxes, rich text boxes and date pickers take a second scaling by
                ' M_Form_Ratio_Height on top of the font ratio above, rounded to a whole point
                ' size. With a font ratio of 1.0, a height ratio of 1.28 and a 10 pt font, the
                ' result is 12.8, which rounds to 13 pt.
                If z.GetType Is GetType(Windows.Forms.RichTextBox) Or _
                z.GetType Is GetType(Windows.Forms.TextBox) Or _
                z.GetType Is GetType(Windows.Forms.DateTimePicker) Then

                    Dim sx9 As New System.Drawing.Font(z.Font.Name.ToString.Trim, CInt(z.Font.Size * M_Form_Ratio_Height), z.Font.Style)
                    z.Font = sx9
                End If

                If z.GetType Is GetType(ThinkSoftLib001.ThinkSoftLib001) Then
                    Dim Z_Tooltip As New ThinkSoftLib001.ThinkSoftLib001
                    Z_Tooltip = CType(z, ThinkSoftLib001.ThinkSoftLib001)
                    z = Z_Tooltip
                End If

                Call Proc_Form_Resizing_Second(z, Xh, Xw)
                On Error GoTo 0
            Next
        End If

    End Sub

    ''' <summary>
    ''' Left-aligns and vertically centres a label's text; nothing else about the label is changed.
    ''' </summary>
    Public Sub Proc_Form_Resizing_LABLE(ByRef X_LABEL As Label)
        X_LABEL.TextAlign = ContentAlignment.MiddleLeft
    End Sub

    ''' <summary>
    ''' Prints an invoice to a bill printer through PrisaTroTrans. It first checks the
    ''' configuration and, when the invoice was printed before, the reprint rights.
    ''' </summary>
    Public Sub M_Proc_Print_Invoice(XX_Ref_no As String, _
                                    X_PrinterName As String, ByVal P_Request_From_FP As String)

        Dim X_DS As New DataSet
        Dim X_SQL As String = ""

        Dim XErr_Number As String = ""
        Dim XErr_Desc As String = ""

        ' Printing stops while the company's Rate_Decimal is zero, negative or not numeric,
        ' because Val returns 0 for text it cannot read.
        If Val(M_Company_Data.Rate_Decimal.ToString.Trim) <= 0 Then
            Dim MsgBox001 As New MsgBoxThinkSoft(M_MsgBox_Title, "Rate Decimal Zero(0) not allowed for printing....!" & vbCrLf & _
                                              "Please configure at Company Information.......!", "", True, 0, True)
            MsgBox001.ShowDialog()
            MsgBox001.Dispose()
            Exit Sub
        End If

        ' A station must have a bill printer configured even if the caller supplies X_PrinterName,
        ' because this check runs before any override is considered.
        If M_FI_StationMaster.BillPrinterName = "" Then
            Dim MsgBox001 As New MsgBoxThinkSoft(M_MsgBox_Title, "Please define Printer At Station Information.......!", "", True, 0, True)
            MsgBox001.ShowDialog()
            MsgBox001.Dispose()
            Exit Sub
        End If

        Dim P_Print_Seq_Number As Short
        Dim XXPrinterSettings As System.Drawing.Printing.PrinterSettings

        Dim X_Temp_Rnd_Bill_Print As String


        Dim XX_PrisaTroTrans As PrisaTro.PrisaTroTrans

        XXX_Invoice_No = XX_Ref_no.Trim
        ' Val together with InvariantCulture turns the reference into a plain number, so "00125"
        ' queries ref_no 125. Text that is not numeric becomes 0.
        X_SQL = "select ref_no,Print_Seq_Number_Bill from FI_GIISHEAD where ref_no =" & Val(XXX_Invoice_No.Trim).ToString(Globalization.CultureInfo.InvariantCulture)

        If M_MS_Access_Database Then
            ' M_MS_Access_Database selects which data access helper runs the query; both report
            ' failures through XErr_Desc.
            X_DS = GetDataSet(X_SQL, XErr_Desc, "", True)
        Else
            X_DS = GetDataSet_SQL(X_SQL, XErr_Desc, "", True)
        End If

        If XErr_Desc.Trim <> "" Then
            MsgBox(XErr_Desc, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_DS Is Nothing Then
            MsgBox("Sorry Record not created........!")
            Exit Sub
        End If

        If X_DS.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry Invoice No : " & XXX_Invoice_No & " not available........!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        ' A Print_Seq_Number_Bill above zero means the bill was printed before. In that case the
        ' user needs the Re_Print_Bill right, and printing stops when M_Proc_Check_Actions_Rights
        ' returns False.
        P_Print_Seq_Number = 0
        If Val(X_DS.Tables(0).Rows(0).Item("Print_Seq_Number_Bill")) > 0 Then
            If M_Proc_Check_Actions_Rights(eActions.Re_Print_Bill, True, P_Print_Seq_Number) = False Then
                Exit Sub
            End If
        End If


        ' A new PrinterSettings starts with the system default printer. That default is still used
        ' when the request comes from "WEB" and no X_PrinterName is given.
        XXPrinterSettings = New System.Drawing.Printing.PrinterSettings

        If P_Request_From_FP.Trim.ToUpper = "WEB" Then
            M_MS_Access_Database = False
            M_MS_Sql_Database = True
            X_SQL = "select Bill_Printer_Name from Device_Reg_Mst where UniqueID='" & P_Request_From_FP.Trim & "'"
        Else
            XXPrinterSettings.PrinterName = M_FI_StationMaster.BillPrinterName
        End If

        XX_PrisaTroTrans = New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, _
                                                            M_DB_TYPE, M_IXBEVO_DB_Path_For_access, _
                                                            M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")

        Dim XRE_no As String = ""
        Dim XRE_Err_Desc As String = ""

        ' An explicit printer name passed by the caller wins over both the station printer and the
        ' default.
        If X_PrinterName.Trim <> "" Then
            XXPrinterSettings.PrinterName = X_PrinterName
        End If

        ' The chosen printer name is passed in two argument positions. On failure the DLL returns
        ' its message through XRE_no, and that message is shown only when it is non-empty.
        Dim XX_Done As Boolean = XX_PrisaTroTrans.M_Proc_Print_Invoice_DLL(CLng(XX_Ref_no), XXPrinterSettings.PrinterName.ToString.Trim, _
                      M_ComputerName, XXPrinterSettings.PrinterName.ToString.Trim, M_User_First_Name, _
                      M_FI_StationMaster.StationID, M_FI_StationMaster.StationName, XRE_no)

        If XX_Done = False Then
            If XRE_no.Trim <> "" Then
                Dim MsgBoxTS001 As New MsgBoxThinkSoft(M_MsgBox_Title, XRE_no, "", True, 0, True)
                MsgBoxTS001.ShowDialog()
                MsgBoxTS001.Dispose()
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Prints an invoice or receipt layout through Crystal Reports. X_Request_Invoice_OR_Receipt is
    ''' passed on to M_Proc_Make_Invoice_String. The reference "New" marks an invoice that has not
    ''' been saved yet and is refused.
    ''' </summary>
    Public Sub M_Proc_Print_Invoice_CRYSTAL(XX_Ref_no As String, X_Request_Invoice_OR_Receipt As String)
        Dim X_DS As DataSet
        Dim X_SQL As String = ""

        Dim XErr_Number As String = ""
        Dim XErr_Desc As String = ""

        Dim P_Tmp_Table_Name As String
        Dim P_Print_Seq_Number As Integer

        If XX_Ref_no.Trim = "New" Then
            Dim MsgBox001 As New MsgBoxThinkSoft(M_MsgBox_Title, "Please create invoice first.........", "", True, 0, True)
            MsgBox001.ShowDialog()
            MsgBox001.Dispose()
            Exit Sub
        End If

        X_DS = New System.Data.DataSet("RS")
        XXX_Invoice_No = XX_Ref_no.Trim

        ' The temp table name is unique per computer so stations do not overwrite each other's
        ' print data. Hyphens and dots are removed so the name stays a plain SQL identifier;
        ' "POS-01.A" gives Temp_Rnd_BILL_PRINTPOS01A.
        P_Tmp_Table_Name = "Temp_Rnd_BILL_PRINT" & My.Computer.Name.ToString.Trim.Replace("-", "").Replace(".", "")
        P_Print_Seq_Number = 0


        ' Drops the previous run's temp table first. The error from this drop, for example when
        ' the table does not exist yet, is discarded because XErr_Desc is cleared before the next
        ' query.
        X_SQL = "drop table " & P_Tmp_Table_Name
        ExecuteSQL(X_SQL, XErr_Desc)

        X_SQL = M_Proc_Make_Invoice_String(P_Tmp_Table_Name, X_Request_Invoice_OR_Receipt)

        XErr_Desc = ""
        X_DS = GetDataSet(X_SQL, XErr_Desc, "", True)
        If XErr_Desc.Trim <> "" Then
            MsgBox(XErr_Desc, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_DS Is Nothing OrElse X_DS.Tables.Count = 0 Then
            MsgBox("Sorry Record not created........!")
            Exit Sub
        End If

        ' The first result table is renamed "RS", the same name given to the DataSet, before it is
        ' exported and bound to the report.
        X_DS.Tables(0).TableName = "RS"

        ' Without the Report folder both the XML export and the .rpt file would be missing, so
        ' printing stops with a configuration message.
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\Report") = False Then
            XErr_Desc = "Folder " & My.Application.Info.DirectoryPath & "\Report       not found......!" & vbCrLf
            XErr_Desc = XErr_Desc & "Please Createfigure the Report File path in File " _
                        & My.Application.Info.DirectoryPath & "\MULTI_Ixbevo.ini"
            MsgBox(XErr_Desc, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        Dim XFilePath As String
        Dim X_XML_Schema_String As String
        Dim Cr_DC As CrystalDecisions.CrystalReports.Engine.ReportDocument

        XFilePath = My.Application.Info.DirectoryPath & "\Report\Invoice.xml"



        ' Writes the report data, with its schema, to Report\Invoice.xml next to the application.
        X_XML_Schema_String = M_Proc_DataSet_TO_XML_With_Schema(X_DS, XFilePath)

        ' ReDim(3) gives four slots, indices 0 to 3, one for each named report parameter set
        ' below.
        ReDim M_Pass_Crystal_Parameter_Value(3)
        ReDim M_Pass_Crystal_Parameter_Name(3)

        M_Pass_Crystal_Parameter_Name(0) = "CoName"
        M_Pass_Crystal_Parameter_Value(0) = M_Company_Data.Name

        M_Pass_Crystal_Parameter_Name(1) = "CoDetail1"
        M_Pass_Crystal_Parameter_Value(1) = ""

        M_Pass_Crystal_Parameter_Name(2) = "CoDetail2"
        M_Pass_Crystal_Parameter_Value(2) = ""

        M_Pass_Crystal_Parameter_Name(3) = "Title"
        M_Pass_Crystal_Parameter_Value(3) = "Make Title"

        M_Frm_CrViewer_Report_Name = My.Application.Info.DirectoryPath & "\Report\Rpt_Invoice.rpt"

        Dim X_Sel_PlNo(0) As String

        X_Sel_PlNo(0) = ""

        ' Any error raised while loading the report or applying its data and parameters comes back
        ' in XErr_Desc, and printing then stops.
        Cr_DC = GetCrystalReportDoc(M_Frm_CrViewer_Report_Name, X_DS, _
            M_Pass_Crystal_Parameter_Name, M_Pass_Crystal_Parameter_Value, X_Sel_PlNo, XErr_Desc)
        If XErr_Desc.Trim <> "" Then
            MsgBox(XErr_Desc, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        Try
            ' Prints one copy, not collated, of pages 1 to 100. The Finally block closes and
            ' disposes the report document even when printing throws.
            Cr_DC.PrintToPrinter(1, False, 1, 100)
        Finally
            Cr_DC.Close()
            Cr_DC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Prints a receipt in two steps. It first builds the receipt rows into the per-machine temp
    ''' table, then adds the invoice's settled payments as a second table named "Receipt" so the
    ''' report receives both tables in one DataSet.
    ''' </summary>
    Public Sub M_Proc_Print_Receipt_CRYSTAL(XX_Ref_no As String)
        Dim X_DS As New DataSet
        Dim X_Rpt_DS As New DataSet
        Dim X_SQL As String = ""

        Dim XErr_Number As String = ""
        Dim XErr_Desc As String = ""

        Dim P_Tmp_Table_Name As String
        Dim P_Print_Seq_Number As Integer


        XXX_Invoice_No = XX_Ref_no.Trim

        P_Tmp_Table_Name = "Temp_Rnd_BILL_PRINT" & My.Computer.Name.ToString.Trim.Replace("-", "").Replace(".", "")
        P_Print_Seq_Number = 0


        X_SQL = "drop table " & P_Tmp_Table_Name
        ExecuteSQL(X_SQL, XErr_Desc)

        X_SQL = M_Proc_Make_Receipt_String(P_Tmp_Table_Name)

        XErr_Desc = ""
        X_Rpt_DS = GetDataSet(X_SQL, XErr_Desc, "", True)
        If XErr_Desc.Trim <> "" Then
            MsgBox(XErr_Desc, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_Rpt_DS Is Nothing OrElse X_Rpt_DS.Tables.Count = 0 Then
            MsgBox("Sorry Record not created........!")
            Exit Sub
        End If

        ' For each payment row, the subquery looks up the payment method name from its code, and
        ' the row also carries the foreign-currency tendered amount, the conversion rate and the
        ' base-currency amounts.
        X_SQL = "select Payment_Code"
        X_SQL += ",(select Name from FI_Payment_Method_Master "
        X_SQL += " where code=a.Payment_code) as [PaymentMethod]"
        X_SQL += ",FC_Amount_Tendered"
        X_SQL += ",Currency_Conversion"
        X_SQL += ",BC_Amount_Tendered"
        X_SQL += ",BC_AmountPaid"
        X_SQL += " from FI_Payment_SETTLED a"
        X_SQL = X_SQL & " where Invoice_ID=" & Val(XXX_Invoice_No.Trim).ToString(Globalization.CultureInfo.InvariantCulture)


        X_DS = GetDataSet(X_SQL, XErr_Desc, "", True)
        If XErr_Desc.Trim <> "" Then
            MsgBox(XErr_Desc, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If
        If X_DS Is Nothing OrElse X_DS.Tables.Count = 0 Then
            MsgBox("Sorry Record not created........!")
            Exit Sub
        End If

        ' The table is renamed and then copied, because a DataTable can belong to only one DataSet
        ' at a time and the original still belongs to X_DS.
        X_DS.Tables(0).Namespace = "Receipt"
        X_DS.Tables(0).TableName = "Receipt"
        X_Rpt_DS.Tables.Add(X_DS.Tables(0).Copy)

        Dim XFilePath1 As String
        Dim X_XML_Schema_String As String
        Dim X_DataSet_Receipt As System.Data.DataSet

        XFilePath1 = My.Application.Info.DirectoryPath & "\Receipt.xml"

        ' Unlike the invoice routine, this one writes Receipt.xml to the application folder
        ' itself, not to the Report subfolder.
        X_XML_Schema_String = M_Proc_DataSet_TO_XML_With_Schema(X_Rpt_DS, XFilePath1)
        X_DataSet_Receipt = New System.Data.DataSet

        X_DataSet_Receipt = M_Proc_XML_TO_DataSet(X_XML_Schema_String)

        ReDim M_Pass_Crystal_Parameter_Value(3)
        ReDim M_Pass_Crystal_Parameter_Name(3)

        M_Pass_Crystal_Parameter_Name(0) = "CoName"
        M_Pass_Crystal_Parameter_Value(0) = M_Company_Data.Name

        M_Pass_Crystal_Parameter_Name(1) = "CoDetail1"
        M_Pass_Crystal_Parameter_Value(1) = ""

        M_Pass_Crystal_Parameter_Name(2) = "CoDetail2"
        M_Pass_Crystal_Parameter_Value(2) = ""

        M_Pass_Crystal_Parameter_Name(3) = "Title"
        M_Pass_Crystal_Parameter_Value(3) = "Make Title"

        M_Frm_CrViewer_Report_Name = My.Application.Info.DirectoryPath & "\Report\Rpt_Receipt.rpt"

        Dim Cr_DC As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Dim X_Sel_PlNo(0) As String

        X_Sel_PlNo(0) = ""

        ' The report is bound to X_Rpt_DS, which now holds both the receipt rows and the "Receipt"
        ' payment table.
        Cr_DC = GetCrystalReportDoc(M_Frm_CrViewer_Report_Name, X_Rpt_DS, _
            M_Pass_Crystal_Parameter_Name, M_Pass_Crystal_Parameter_Value, X_Sel_PlNo, XErr_Desc)
        If XErr_Desc.Trim <> "" Then
            MsgBox(XErr_Desc, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        Try
            ' Same print range and cleanup as the invoice report: one copy of pages 1 to 100, and
            ' the document is always closed and disposed.
            Cr_DC.PrintToPrinter(1, False, 1, 100)
        Finally
            Cr_DC.Close()
            Cr_DC.Dispose()
        End Try
    End Sub

End Module
