' Draws one invoice onto a printed page, using the current bill's rows and a layout saved in
' FI_BILL_FORMAT_DESIGN. A single PrintPage handler first reads the address captions, the tax
' names and the bill. From the bill's discount and gross amounts it derives a discount ratio. It
' then draws in a fixed order: optional logo, Grp_Header fields, column headings, one block per
' bill row, Grp_Footer totals and lines, the bill note, and then customer or driver details.
' Vertical position is carried in Y, in Rndm, and in four per-column top values that every detail
' line moves down together. Before most draws, the design rows for that field are passed with X, Y
' and format to M_Proc_Print_Invoice_02 or M_Proc_Print_Receipt_02.
#Region "Imports..."
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Xml
Imports Newtonsoft
Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Data.SqlClient
Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Web
Imports System.Data.Common
Imports System.Runtime.InteropServices
Imports ThinkSoftLib001.FileIO
Imports ThinkSoftLib001.BL
Imports System.Printing
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports C1.Win.C1List


#End Region

Partial Module Main
    ''' <summary>
    ''' Handles PrintPage for one invoice and draws everything on args.Graphics in this single call.
    ''' args.HasMorePages is never set, so the output is one page however many bill rows there are.
    ''' </summary>
    Private Sub M_Proc_Print_Invoice_01_BACKUP_29_01_2018(sender As Object, ByVal args As PrintPageEventArgs)

        ' PrintDocument--> PrintPage

        Dim dts As New DataSet
        ' Holds the text filled in by GetDataSet and ExecuteSQL. After several of the queries
        ' below, a non-empty value is treated as an error and ends the print with a message.
        Dim s_Received As String = ""
        Dim s_fetch_query As String = ""
        Dim dts_Ptmast_Field_Caption As New DataSet
        Dim dts_Bill_Info As New DataSet
        Dim dts_Bill_Info_DA_LTOL As New DataSet
        Dim dts_Bill_Detail As DataSet

        ' Shared font for all text down to the customer section, where it is replaced by bold
        ' Arial 9.
        Dim fontDtl As New Font("Arial", 11)
        ' Y is the running vertical position for header and footer text. X is handed to the field
        ' helpers and then used as the left edge of header and footer text.
        Dim Y As Double = 0
        Dim X As Double = 0
        Dim strTemp As String = ""
        Dim strTemp_1 As String = ""
        ' One StringFormat is shared by every draw and is passed to the field helpers together
        ' with X and Y.
        Dim format As New StringFormat
        Dim brush As System.Drawing.Brush = Brushes.Black

        ' Measured sizes of the cells in the current detail row. item_break_Len ends up holding
        ' the tallest one, which sets the height of the row.
        Dim item_break_Len As SizeF
        Dim qty_break_Len As SizeF
        Dim Rate_break_Len As SizeF
        Dim Value_break_Len As SizeF
        Dim Disc_break_Len As SizeF

        Dim Detail_Top As Single

        ' The per-column tops start from each design field's F_TOP. After every printed line all
        ' four move down by the same amount, so item, quantity, rate and value stay level within a
        ' row.
        Dim Item_Top As New Single
        Dim item_Left As New Single

        Dim Qty_Top As New Single
        Dim qty_Left As New Single

        Dim Rate_Top As New Single
        Dim Rate_Left As New Single

        Dim Value_Top As New Single
        Dim Value_Left As New Single

        ' Value is the amount for the current bill row, and Total_Value sums it over all rows to
        ' give the gross shown in the footer.
        Dim Value As Double = 0
        Dim Total_Value As Double = 0

        '____________________Commission__________________________________

        Dim GS_Amount As Double = 0
        ' Net_Amount starts as Total_Value less any discount. It then gains each tax total that is
        ' printed on its own line.
        Dim NT_Amount As Double = 0
        Dim N_Val As Double = 0
        Dim Net_Amount As Double = 0

        '____________________Commission__________________________________

        Dim dts_audio_Text As New DataSet

        ' Width of the horizontal rules in page units. It is 350 unless the TXT_VALUE_TEXT design
        ' field exists, in which case it becomes that field's F_LEFT plus 7.
        Dim Line_Print_Wdths As Short = 350

        ' A1 holds the row's Product_Mode and A2 the first printed line of its description.
        ' Amt_str_1 holds any remainder of a wrapped description.
        Dim A1 As String = ""
        Dim A2 As String = ""

        Dim Amt_str_1 As String = ""
        ' Multiplier equal to 1 minus discount divided by gross. It stays exactly 1 when the bill
        ' has no discount, and several footer branches test for 1 to mean "no discount".
        Dim Discount_ratio As Double = 1
        ' Table name built per machine and per user, with hyphens, dots and spaces removed.
        ' Example: machine POS-01 and user till.user give Temp_Rnd_BILL_PRINTPOS01tilluser, so two
        ' terminals or two users get different tables.
        Dim str_tbl_Rnd_BILL_PRINT As String = "Temp_Rnd_BILL_PRINT" + My.Computer.Name.ToString.Trim.Replace("-", "").Replace(".", "").Replace(" ", "") + Environment.UserName.Trim.Replace("-", "").Replace(".", "").Replace(" ", "")
        Dim ins_cnt_tmp As Integer = 0
        ' Running tax totals over all bill rows. Each row adds its per-unit tax divided by
        ' Discount_ratio, times its quantity.
        Dim Tax1_Tot_Amt As Double = 0
        Dim Tax2_Tot_Amt As Double = 0

        Dim dts_address As New DataSet

        '_______________________________________________________
        s_fetch_query = "select F_Text,F_Value from FI_Ptmast_Field_Caption"
        ' Address captions are read first, so a failing query stops the print before anything is
        ' drawn.
        dts_Ptmast_Field_Caption = GetDataSet(s_fetch_query, s_Received)

        If s_Received.Trim <> "" Then
            MsgBox(s_Received, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        '-----------------Delete Existing Table--------------------

        s_fetch_query = "drop table " + str_tbl_Rnd_BILL_PRINT
        ' Removes any table left under the same name by an earlier print. s_Received is not
        ' checked here, so a table that does not exist does not stop printing.
        ExecuteSQL(s_fetch_query, s_Received)

        '_____________________Get Tax Name___________________
        Dim dts_Temp_1 As New DataSet
        Dim str_Tax1_Name As String = ""
        Dim str_Tax2_Name As String = ""

        s_fetch_query = "select TAX_TEXT,TAX_NAME from FI_TAX_NAME order by TAX_TEXT"
        ' Tax captions ordered by TAX_TEXT: the first row names tax 1 and the second names tax 2.
        ' With fewer rows, the missing name stays empty and prints as a blank label.
        dts_Temp_1 = GetDataSet(s_fetch_query, s_Received)
        If s_Received.Trim <> "" Then
            Dim rff As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, s_Received, "")
            rff.ShowDialog()
            rff.Dispose()

            Exit Sub
        End If

        If dts_Temp_1.Tables(0).Rows.Count > 0 Then
            str_Tax1_Name = dts_Temp_1.Tables(0).Rows(0)("TAX_NAME").ToString.Trim
        End If

        If dts_Temp_1.Tables(0).Rows.Count > 1 Then
            str_Tax2_Name = dts_Temp_1.Tables(0).Rows(1)("TAX_NAME").ToString.Trim
        End If
        '___________________Bill Less__________________
        s_fetch_query = M_Proc_Make_Invoice_String(str_tbl_Rnd_BILL_PRINT, "")


        ' Runs the bill query built for the per-machine table. Every column read below must be in
        ' its result, for example discount_amount, Gross_Amount, ITEM_desc, QTY, RATE, RATE_WOT,
        ' the tax fields, Bill_Note and CustomerID.
        dts_Bill_Info = GetDataSet(s_fetch_query, s_Received)

        'CALCULATING DA Ratio
        If dts_Bill_Info IsNot Nothing AndAlso dts_Bill_Info.Tables(0).Rows.Count > 0 Then
            ' Discount_ratio is 1 minus discount divided by gross, taken from the first bill row.
            ' Example: gross 200 and discount 20 give 1 - 0.1 = 0.9. Per-unit amounts below are
            ' divided by this ratio, so a RATE_WOT of 45 prints as 50.
            If Val(dts_Bill_Info.Tables(0).Rows(0)("discount_amount")) <> 0 Then
                Discount_ratio = Val(dts_Bill_Info.Tables(0).Rows(0)("discount_amount")) / Val(dts_Bill_Info.Tables(0).Rows(0)("Gross_Amount"))
                Discount_ratio = 1 - Discount_ratio
            End If
        End If

        '________________________________________________
        If dts_Bill_Info Is Nothing Then
            MsgBox("Sorry Record not created........!")
            Exit Sub
        End If
        If dts_Bill_Info.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry Record not available........!")
            Exit Sub
        End If

        ' Writes the bill rows with their schema to Receipt.xml in the application folder. The
        ' path string returned by the writer is what the reader loads back into dts_Bill_Detail.
        Dim Path_xml As String = My.Application.Info.DirectoryPath + "\Receipt.xml"
        Dim Path_xml_str As String = M_Proc_DataSet_TO_XML_With_Schema(dts_Bill_Info, Path_xml)
        dts_Bill_Detail = New DataSet
        dts_Bill_Detail = M_Proc_XML_TO_DataSet(Path_xml_str)

        ' Default logo rectangle is (0, 0, 100, 100). The logo height plus its top offset later
        ' pushes the header and detail rows down.
        Dim X_pos_0 As Integer = 0
        Dim Y_pos_0 As Integer = 0
        Dim W_Pos_0 As Integer = 100
        Dim H_Pos_0 As Integer = 100

        Dim Top_Banner_Space As Integer = 0

        ' If logo.jpg sits beside the executable, the rectangle comes from the first
        ' FI_Logo_Picture_Printing row, or keeps the defaults when that table has no rows. Without
        ' the file, both offsets are set to zero so no space is reserved.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath + "\logo.jpg") = True Then
            s_fetch_query = "select * from FI_Logo_Picture_Printing"
            dts = GetDataSet(s_fetch_query, s_Received)

            If s_Received.Trim = "" Then
                If dts.Tables(0).Rows.Count > 0 Then

                    ' Each P_ column goes through CInt, which throws on text that is not a whole
                    ' number.
                    X_pos_0 = CInt(dts.Tables(0).Rows(0)("P_X").ToString)
                    Y_pos_0 = CInt(dts.Tables(0).Rows(0)("P_Y").ToString)
                    W_Pos_0 = CInt(dts.Tables(0).Rows(0)("P_WIDTH").ToString)
                    H_Pos_0 = CInt(dts.Tables(0).Rows(0)("P_HEIGHT").ToString)
                End If
            Else
                Dim rff As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, Err.Description.Trim(), "")
                rff.ShowDialog()
                rff.Dispose()
            End If

            Dim fileName As String = My.Application.Info.DirectoryPath + "/logo.jpg"

            ' The image is disposed right after it is drawn, which releases the file that
            ' Image.FromFile keeps open.
            Dim newImage As Image = Image.FromFile(fileName)

            args.Graphics.DrawImage(newImage, X_pos_0, Y_pos_0, W_Pos_0, H_Pos_0)
            newImage.Dispose()
        Else
            H_Pos_0 = 0
            Y_pos_0 = 0
        End If

        '_______________Get Line Width________________
        s_fetch_query = "select F_LEFT from FI_BILL_FORMAT_DESIGN where f_name ='TXT_VALUE_TEXT'"

        ' The rule width follows where the value column starts. Example: for an F_LEFT of 230 the
        ' rules run to 237.
        dts_Temp_1 = GetDataSet(s_fetch_query, s_Received)

        If dts_Temp_1.Tables(0).Rows.Count > 0 Then
            Line_Print_Wdths = Val(dts_Temp_1.Tables(0).Rows(0)(0)) + 7
        End If
        dts_Temp_1.Dispose()
        '_______________________________________________

        dts_Bill_Detail = M_Proc_XML_TO_DataSet(Path_xml_str)

        ' Header fields in top-to-bottom order. An empty set means no layout has been saved, and
        ' printing stops with a prompt to save one.
        s_fetch_query = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True' ORDER BY F_TOP"
        dts_audio_Text = GetDataSet(s_fetch_query, s_Received)

        If s_Received.Trim <> "" Then
            Dim rff As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, s_Received, "")
            rff.ShowDialog()
            rff.Dispose()
            Exit Sub
        End If

        If dts_audio_Text.Tables(0).Rows.Count = 0 Then
            Dim rff As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Please Save First Invoice Design Format..........!", "")
            rff.ShowDialog()
            rff.Dispose()
            Exit Sub
        End If
        ' Rndm later holds the top of the column-heading band.
        Dim Rndm As Single = 0
        ' For each header field, the helper receives Y and X. Y is then shifted by the logo height
        ' and offset (both zero without a logo), and M_Proc_Print_Invoice_03 supplies the text for
        ' that row index from the bill. A text of LINE draws nothing here; any other non-blank
        ' text is drawn at X, Y.
        For i As Short = 0 To dts_audio_Text.Tables(0).Rows.Count - 1
            strTemp = ""

            M_Proc_Print_Invoice_02(dts_audio_Text, dts_audio_Text.Tables(0).Rows(i)("F_NAME").ToString.Trim, fontDtl, Y, X, brush, format)
            Y = Y + H_Pos_0 + Y_pos_0
            strTemp = M_Proc_Print_Invoice_03(dts_audio_Text, dts_Bill_Info, i)

            If strTemp.Trim <> "" Then
                If strTemp.Trim = "LINE" Then
                Else
                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                End If
            End If

        Next
        '_____________________ Draw lines below Header Grp_Header__________________________________________
        Y += 5
        ' The header band ends with a rule 5 units below the last header position. The column
        ' headings start 5 units under that rule.
        Rndm = Y
        args.Graphics.DrawLine(Pens.Black, 0, CSng(Y), Line_Print_Wdths, CSng(Y))
        Rndm += 5
        '_______________________________________________________________________________


        '_______________Detail________________
        s_fetch_query = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Detail' AND F_VISIBLE='True'"
        ' Detail design rows. Row 0 must exist because its F_TOP is read directly. Row 0 is also
        ' the row whose LTOL_TAX flag decides whether per-item VAT lines print.
        dts_audio_Text = GetDataSet(s_fetch_query, s_Received)

        Detail_Top = CSng(dts_audio_Text.Tables(0).Rows(0)("F_TOP").ToString.Trim)
        ' Collects the left and top positions of the four column fields by name. A field that is
        ' not present keeps 0 for both.
        For c_i As Short = 0 To dts_audio_Text.Tables(0).Rows.Count - 1

            If dts_audio_Text.Tables(0).Rows(c_i)("F_NAME").ToString.Trim = "TXT_ITEM_TEXT" Then
                item_Left = CSng(dts_audio_Text.Tables(0).Rows(c_i)("F_LEFT").ToString.Trim)
                Item_Top = CSng(dts_audio_Text.Tables(0).Rows(c_i)("F_TOP").ToString.Trim)
            End If
            If dts_audio_Text.Tables(0).Rows(c_i)("F_NAME").ToString.Trim = "TXT_QTY_TEXT" Then
                qty_Left = CSng(dts_audio_Text.Tables(0).Rows(c_i)("F_LEFT").ToString.Trim)
                Qty_Top = CSng(dts_audio_Text.Tables(0).Rows(c_i)("F_TOP").ToString.Trim)
            End If
            If dts_audio_Text.Tables(0).Rows(c_i)("F_NAME").ToString.Trim = "TXT_RATE_TEXT" Then
                Rate_Left = CSng(dts_audio_Text.Tables(0).Rows(c_i)("F_LEFT").ToString.Trim)
                Rate_Top = CSng(dts_audio_Text.Tables(0).Rows(c_i)("F_TOP").ToString.Trim)
            End If
            If dts_audio_Text.Tables(0).Rows(c_i)("F_NAME").ToString.Trim = "TXT_VALUE_TEXT" Then
                Value_Left = CSng(dts_audio_Text.Tables(0).Rows(c_i)("F_LEFT").ToString.Trim)
                Value_Top = CSng(dts_audio_Text.Tables(0).Rows(c_i)("F_TOP").ToString.Trim)
            End If
        Next

        ' The column tops move down by the logo height and offset, the same shift applied to the
        ' header rows.
        Item_Top = Item_Top + H_Pos_0 + Y_pos_0
        Qty_Top = Qty_Top + H_Pos_0 + Y_pos_0
        Rate_Top = Rate_Top + H_Pos_0 + Y_pos_0

        Value_Top = Value_Top + H_Pos_0 + Y_pos_0

        ' Top_Banner_Space stays 0 in this handler, so these additions leave the tops unchanged.
        Item_Top += Top_Banner_Space
        Qty_Top += Top_Banner_Space
        Rate_Top += Top_Banner_Space
        Value_Top += Top_Banner_Space
        '______________________________________________________

        strTemp = M_Sub_Proc_Get_Value_From_Text(dts_audio_Text, 0, "TXT_ITEM_TEXT", "F_TEXT")
        Dim Msg_Arr As Array

        ' Printing Header of Printing i.e., ITEM QTY  RATE  VALUE
        If InStr(strTemp, "/") > 0 Then
            For ki As Short = 0 To 1

                strTemp = M_Sub_Proc_Get_Value_From_Text(dts_audio_Text, 0, "TXT_ITEM_TEXT", "F_TEXT")

                Msg_Arr = strTemp.Split("/")
                ' Guards the index: only captions with at least ki+1 parts draw on this pass, and
                ' blank parts are skipped.
                If Msg_Arr.Length >= ki + 1 Then
                    If Msg_Arr(ki).ToString.Trim <> "" Then

                        strTemp = Msg_Arr(ki).ToString.Trim
                        ' The literal TEXT is removed from the item heading only.
                        strTemp = strTemp.Replace("TEXT", "")
                        ' Headings are drawn at X and at Rndm, not at the design top, so all of
                        ' them share the band under the header rule.
                        M_Proc_Print_Receipt_02(dts_audio_Text, "TXT_ITEM_TEXT", fontDtl, Y, X, brush, format)
                        args.Graphics.DrawString(strTemp, fontDtl, brush, X, Rndm, format)


                    End If
                End If
                strTemp = M_Sub_Proc_Get_Value_From_Text(dts_audio_Text, 0, "TXT_QTY_TEXT", "F_TEXT")

                Msg_Arr = strTemp.Split("/")
                If Msg_Arr.Length >= ki + 1 Then
                    If Msg_Arr(ki).ToString.Trim <> "" Then

                        strTemp = Msg_Arr(ki).ToString.Trim

                        M_Proc_Print_Receipt_02(dts_audio_Text, "TXT_QTY_TEXT", fontDtl, Y, X, brush, format)
                        args.Graphics.DrawString(strTemp, fontDtl, brush, X, Rndm, format)


                    End If
                End If
                strTemp = M_Sub_Proc_Get_Value_From_Text(dts_audio_Text, 0, "TXT_RATE_TEXT", "F_TEXT")

                Msg_Arr = strTemp.Split("/")
                If Msg_Arr.Length >= ki + 1 Then
                    If Msg_Arr(ki).ToString.Trim <> "" Then

                        strTemp = Msg_Arr(ki).ToString.Trim

                        M_Proc_Print_Receipt_02(dts_audio_Text, "TXT_RATE_TEXT", fontDtl, Y, X, brush, format)
                        args.Graphics.DrawString(strTemp, fontDtl, brush, X, Rndm, format)


                    End If
                End If

                If Msg_Arr.Length >= ki + 1 Then

                    strTemp = M_Sub_Proc_Get_Value_From_Text(dts_audio_Text, 0, "TXT_VALUE_TEXT", "F_TEXT")

                    Msg_Arr = strTemp.Split("/")

                    If Msg_Arr(ki).ToString.Trim <> "" Then

                        strTemp = Msg_Arr(ki).ToString.Trim

                        M_Proc_Print_Receipt_02(dts_audio_Text, "TXT_VALUE_TEXT", fontDtl, Y, X, brush, format)
                        args.Graphics.DrawString(strTemp, fontDtl, brush, X, Rndm, format)


                    End If

                End If

                ' Rndm moves down one text height per pass, measured on whatever string strTemp
                ' holds last.
                Rndm += Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                ' After the second heading line, all four column tops move down by one text height
                ' so the first item row clears it.
                If ki = 1 Then

                    Item_Top = Item_Top + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)
                    Qty_Top = Qty_Top + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)
                    Rate_Top = Rate_Top + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)
                    Value_Top = Value_Top + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If

            Next

        Else

            strTemp = "ITEM"
            strTemp = M_Sub_Proc_Get_Value_From_Text(dts_audio_Text, 0, "TXT_ITEM_TEXT", "F_TEXT")
            strTemp = strTemp.Replace("TEXT", "")

            M_Proc_Print_Receipt_02(dts_audio_Text, "TXT_ITEM_TEXT", fontDtl, Y, X, brush, format)
            ' Single-line headings are drawn at each design field's F_LEFT, while the two-line
            ' path draws them at X.
            args.Graphics.DrawString(strTemp, fontDtl, brush, item_Left, Rndm, format)
            strTemp = "QTY"

            strTemp = M_Sub_Proc_Get_Value_From_Text(dts_audio_Text, 0, "TXT_QTY_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(dts_audio_Text, "TXT_QTY_TEXT", fontDtl, Y, X, brush, format)

            args.Graphics.DrawString(strTemp, fontDtl, brush, qty_Left, Rndm, format)

            strTemp = "RATE"
            strTemp = M_Sub_Proc_Get_Value_From_Text(dts_audio_Text, 0, "TXT_RATE_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(dts_audio_Text, "TXT_RATE_TEXT", fontDtl, Y, X, brush, format)

            args.Graphics.DrawString(strTemp, fontDtl, brush, Rate_Left, Rndm, format)

            strTemp = "VALUE"
            strTemp = M_Sub_Proc_Get_Value_From_Text(dts_audio_Text, 0, "TXT_VALUE_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(dts_audio_Text, "TXT_VALUE_TEXT", fontDtl, Y, X, brush, format)

            args.Graphics.DrawString(strTemp, fontDtl, brush, Value_Left, Rndm, format)

            ' The heading band is one line high, measured on the value heading.
            Rndm += Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

        End If
        '_________________Draw Line below header of Item,Qty,Rate and Value________________'

        Rndm += 3

        Dim Headre_Heigth As Double = Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

        ' Rule under the column headings, 3 units below the band.
        args.Graphics.DrawLine(Pens.Black, 0, CInt(Rndm), 0 + Line_Print_Wdths, CInt(Rndm))
        '__________________End Draw Line below header of Item,Qty,Rate and Value_______________'

        A1 = ""

        ' One block per bill row. Description, quantity, rate and value share a row. Optional
        ' continuation, other-language description, service provider and VAT lines follow, each
        ' moving all four column tops down together.
        For j As Short = 0 To dts_Bill_Info.Tables(0).Rows.Count - 1

            ' Example: TAX1_RAmt 4.5, Discount_ratio 0.9 and Qty 2 add 4.5 / 0.9 * 2 = 10 to the
            ' tax-1 total.
            Tax1_Tot_Amt += Val(dts_Bill_Info.Tables(0).Rows(j)("TAX1_RAmt").ToString.Trim) / Discount_ratio * Val(dts_Bill_Info.Tables(0).Rows(j)("Qty").ToString.Trim)

            Tax2_Tot_Amt += Val(dts_Bill_Info.Tables(0).Rows(j)("TAX2_RAmt").ToString.Trim) / Discount_ratio * Val(dts_Bill_Info.Tables(0).Rows(j)("Qty").ToString.Trim)

            M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_ITEM_TEXT", fontDtl, Y, X, brush, format)

            strTemp = dts_Bill_Info.Tables(0).Rows(j)("ITEM_desc").ToString.Trim
            A1 = dts_Bill_Info.Tables(0).Rows(j)("Product_Mode").ToString.Trim

            ' Descriptions at or over M_Max_Item_Desc_Charactors_In_Line characters are cut. That
            ' many characters go on this row, and the remainder in Amt_str_1 prints on its own
            ' line below. Example: a limit of 20 and a 26-character description give 20 and 6
            ' characters. A description exactly at the limit leaves an empty remainder and no
            ' extra line.
            If Val(strTemp.Trim.Length) >= M_Max_Item_Desc_Charactors_In_Line Then

                A2 = strTemp.Substring(0, M_Max_Item_Desc_Charactors_In_Line)


                '____________________Commission____________________________

                Amt_str_1 = strTemp.Substring(M_Max_Item_Desc_Charactors_In_Line, strTemp.Trim.Length - M_Max_Item_Desc_Charactors_In_Line)

                ' Rows whose Product_Mode is Modifier are indented with three non-breaking spaces
                ' (ChrW 160) and an asterisk, on both lines of a wrapped description.
                If A1 = "Modifier" Then
                    A2 = ChrW(160) & ChrW(160) & ChrW(160) & "*" & A2
                    Amt_str_1 = ChrW(160) & ChrW(160) & ChrW(160) & "*" & Amt_str_1


                End If

            Else
                ' strTemp is already trimmed, so this takes the whole description.
                A2 = strTemp.Substring(0, strTemp.Trim.Length)
                Amt_str_1 = ""

                If A1 = "Modifier" Then

                    A2 = ChrW(160) & ChrW(160) & ChrW(160) & "*" & A2

                End If


            End If
            args.Graphics.DrawString(A2, fontDtl, brush, item_Left, Item_Top, format)
            item_break_Len = args.Graphics.MeasureString(A2, fontDtl)

            M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_QTY_TEXT", fontDtl, Y, X, brush, format)

            strTemp = dts_Bill_Info.Tables(0).Rows(j)("QTY").ToString.Trim
            ' Quantity gets Qty_Decimal places only when that setting is positive; otherwise the
            ' stored text prints unchanged. Example: 2 with 3 places becomes 2.000.
            If Val(General_Variables.M_Company_Data.Qty_Decimal) > 0 Then
                strTemp = FormatNumber(strTemp, General_Variables.M_Company_Data.Qty_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If

            args.Graphics.DrawString(strTemp, fontDtl, brush, qty_Left, Qty_Top, format)
            qty_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
            ' The tallest cell so far becomes the row height.
            If Val(qty_break_Len.Height.ToString.Trim) > Val(item_break_Len.Height.ToString.Trim) Then
                item_break_Len = qty_break_Len
            End If
            M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_RATE_TEXT", fontDtl, Y, X, brush, format)

            ' Inclusive rows show RATE_WOT divided by Discount_ratio. NA and every other mode show
            ' RATE as stored.
            If dts_Bill_Info.Tables(0).Rows(j)("Tax_Price_Mode").ToString.Trim = "Inclusive" Then
                strTemp = CStr(CDbl(dts_Bill_Info.Tables(0).Rows(j)("RATE_WOT").ToString.Trim) / Discount_ratio)
            ElseIf dts_Bill_Info.Tables(0).Rows(j)("Tax_Price_Mode").ToString.Trim = "NA" Then
                strTemp = dts_Bill_Info.Tables(0).Rows(j)("RATE").ToString.Trim
            Else
                strTemp = dts_Bill_Info.Tables(0).Rows(j)("RATE").ToString.Trim
            End If

            If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                strTemp = FormatNumber(strTemp, General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If
            args.Graphics.DrawString(strTemp, fontDtl, brush, Rate_Left, Rate_Top, format)
            Rate_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
            If Val(Rate_break_Len.Height.ToString.Trim) > Val(item_break_Len.Height.ToString.Trim) Then
                item_break_Len = Rate_break_Len
            End If
            If dts_Bill_Info.Tables(0).Rows(j)("Tax_Price_Mode").ToString.Trim = "Inclusive" Then
                ' The line value uses the same rate choice as the printed rate. Example:
                ' Inclusive, Qty 2, RATE_WOT 45 and ratio 0.9 give 2 * 50 = 100. QTY, RATE and
                ' RATE_WOT go through CDbl, which throws on an empty or non-numeric value.
                Value = CDbl(dts_Bill_Info.Tables(0).Rows(j)("QTY").ToString.Trim) * (CDbl(dts_Bill_Info.Tables(0).Rows(j)("RATE_WOT").ToString.Trim) / Discount_ratio)
            ElseIf dts_Bill_Info.Tables(0).Rows(j)("Tax_Price_Mode").ToString.Trim = "NA" Then
                Value = CDbl(dts_Bill_Info.Tables(0).Rows(j)("QTY").ToString.Trim) * CDbl(dts_Bill_Info.Tables(0).Rows(j)("RATE").ToString.Trim)
            Else
                Value = CDbl(dts_Bill_Info.Tables(0).Rows(j)("QTY").ToString.Trim) * CDbl(dts_Bill_Info.Tables(0).Rows(j)("RATE").ToString.Trim)
            End If

            Total_Value += Value

            M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_VALUE_TEXT", fontDtl, Y, X, brush, format)

            If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                strTemp = FormatNumber(Value, General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If
            args.Graphics.DrawString(strTemp, fontDtl, brush, Value_Left, Value_Top, format)
            Value_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
            If Val(Value_break_Len.Height.ToString.Trim) > Val(item_break_Len.Height.ToString.Trim) Then
                item_break_Len = Value_break_Len
            End If

            'Display Qty and Price below text _______________
            Item_Top = Item_Top + Val(item_break_Len.Height.ToString.Trim)
            Qty_Top = Qty_Top + Val(item_break_Len.Height.ToString.Trim)
            Rate_Top = Rate_Top + Val(item_break_Len.Height.ToString.Trim)
            Value_Top = Value_Top + Val(item_break_Len.Height.ToString.Trim)

            '____________________Commission__________________________________

            If Amt_str_1.Trim <> "" Then

                ' Continuation of a wrapped description, drawn in the item column. Its height
                ' moves all four tops.
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_ITEM_TEXT", fontDtl, Y, X, brush, format)

                args.Graphics.DrawString(Amt_str_1, fontDtl, brush, item_Left, Item_Top, format)
                item_break_Len = args.Graphics.MeasureString(Amt_str_1, fontDtl)

                Item_Top = Item_Top + Val(item_break_Len.Height.ToString.Trim)
                Qty_Top = Qty_Top + Val(item_break_Len.Height.ToString.Trim)
                Rate_Top = Rate_Top + Val(item_break_Len.Height.ToString.Trim)
                Value_Top = Value_Top + Val(item_break_Len.Height.ToString.Trim)
            End If

            'Display Desc below text
            strTemp = dts_Bill_Info.Tables(0).Rows(j)("Desc_other_Language").ToString.Trim

            ' The other-language description, when present, prints on its own line under the item.
            If strTemp.Trim <> "" Then
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_ITEM_TEXT", fontDtl, Y, X, brush, format)

                args.Graphics.DrawString(strTemp, fontDtl, brush, item_Left, Item_Top, format)
                item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                Item_Top = Item_Top + Val(item_break_Len.Height.ToString.Trim)
                Qty_Top = Qty_Top + Val(item_break_Len.Height.ToString.Trim)
                Rate_Top = Rate_Top + Val(item_break_Len.Height.ToString.Trim)
                Value_Top = Value_Top + Val(item_break_Len.Height.ToString.Trim)
            End If
            'Display Desc below text

            'Display ServiceProvider below text

            If dts_Bill_Info.Tables(0).Rows(j)("ServiceProviderName").ToString.Trim <> "" Then

                strTemp = "SP. : " + dts_Bill_Info.Tables(0).Rows(j)("ServiceProviderName").ToString.Trim
                ' Clears FormatFlags on the shared StringFormat before the service-provider line
                ' is drawn.
                format.FormatFlags = 0

                args.Graphics.DrawString(strTemp, fontDtl, brush, item_Left, Item_Top, format)
                item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                Item_Top = Item_Top + Val(item_break_Len.Height.ToString.Trim)
                Qty_Top = Qty_Top + Val(item_break_Len.Height.ToString.Trim)
                Rate_Top = Rate_Top + Val(item_break_Len.Height.ToString.Trim)
                Value_Top = Value_Top + Val(item_break_Len.Height.ToString.Trim)

            End If
            '___________________________________________________________________________________________
            If dts_audio_Text.Tables(0).Rows(0)("LTOL_TAX").ToString.Trim = "Yes" Then
                ' The per-item VAT line prints only when LTOL_TAX on the first detail design row
                ' is Yes and the row's tax1_Ramt is positive. Example: tax1 5, tax1_RAmt 4.5,
                ' ratio 0.9, Qty 2 and 2 rate decimals print VAT @ 5 followed by 10.00.
                If Val(dts_Bill_Info.Tables(0).Rows(j)("tax1_Ramt")) > 0 Then

                    strTemp = "VAT @ " + FormatNumber(dts_Bill_Info.Tables(0).Rows(j)("tax1").ToString.Trim, 0, TriState.True, TriState.UseDefault, TriState.UseDefault) + "    " + FormatNumber(CDbl(dts_Bill_Info.Tables(0).Rows(j)("tax1_RAmt").ToString.Trim) / Discount_ratio * CDbl(dts_Bill_Info.Tables(0).Rows(j)("Qty").ToString.Trim), General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)

                    format.FormatFlags = 0
                    args.Graphics.DrawString(strTemp, fontDtl, brush, item_Left, Item_Top, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Item_Top = Item_Top + Val(item_break_Len.Height.ToString.Trim)
                    Qty_Top = Qty_Top + Val(item_break_Len.Height.ToString.Trim)
                    Rate_Top = Rate_Top + Val(item_break_Len.Height.ToString.Trim)
                    Value_Top = Value_Top + Val(item_break_Len.Height.ToString.Trim)
                End If
            End If
        Next

        '_______________ Grp Footer_________________

        s_fetch_query = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' order by F_TOP"
        dts_audio_Text = GetDataSet(s_fetch_query, s_Received)
        ' The footer starts at the lowest of the four column tops, so its rule clears the longest
        ' column.
        Y = Item_Top

        If Y < Qty_Top Then
            Y = Qty_Top
        End If

        If Y < Rate_Top Then
            Y = Rate_Top
        End If

        If Y < Value_Top Then
            Y = Value_Top
        End If

        args.Graphics.DrawLine(Pens.Black, 0, CSng(Y), Line_Print_Wdths, CSng(Y))


        ' Footer text starts 1 unit below the rule.
        Y = Y + 1

        ' Footer calls pass 0 for Y and draw at the running Y. Footer rows therefore stack in code
        ' order, one measured text height apart.
        M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_GROSSAMT_TEXT", fontDtl, 0, X, brush, format, strTemp)
        args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
        item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
        M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_GROSSAMT_VALUE", fontDtl, 0, X, brush, format, strTemp_1)

        ' The gross value is the sum of the line values, formatted to Rate_Decimal places when
        ' that setting is positive.
        If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
            strTemp = FormatNumber(Total_Value, General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
        End If
        args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
        item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
        ' A label and its value share one Y; only the value's measured height moves Y on.
        Y = Y + Val(item_break_Len.Height.ToString.Trim)


        '_____________________Vat Amount__________________

        If General_Variables.M_Company_Data.TAX_Country = "U.A.E." Then
            ' For U.A.E. bills with a discount, VAT AMOUNT shows the tax-1 total and the next line
            ' shows gross plus that tax. Example: gross 100 and tax 10 print 10 and then 110.
            If Discount_ratio <> 1 Then 'For Including Vat Amount if fexist
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_GROSSAMT_TEXT", fontDtl, 0, X, brush, format, strTemp)
                strTemp = "VAT AMOUNT"

                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_GROSSAMT_VALUE", fontDtl, 0, X, brush, format, strTemp_1)

                strTemp = Tax1_Tot_Amt.ToString
                If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                    strTemp = FormatNumber(strTemp, General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                End If

                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                Y = Y + Val(item_break_Len.Height.ToString.Trim)


                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_GROSSAMT_TEXT", fontDtl, 0, X, brush, format, strTemp)
                strTemp = "Gross Amt. with VAT "
                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_GROSSAMT_VALUE", fontDtl, 0, X, brush, format, strTemp_1)

                N_Val = Total_Value + Tax1_Tot_Amt

                strTemp = N_Val.ToString
                ' From here on, Total_Value includes tax 1, which the discount split and
                ' Net_Amount below build on.
                Total_Value += Tax1_Tot_Amt
                If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                    strTemp = FormatNumber(strTemp, General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                End If
                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)

                item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                Y = Y + Val(item_break_Len.Height.ToString.Trim)
            End If

        End If


        ' The discount block runs only for a positive Discount_Amount on the first bill row. A
        ' non-empty Disc_Per is appended to the label, so a caption Discount with Disc_Per 10
        ' prints Discount (10%).
        If Val(dts_Bill_Info.Tables(0).Rows(0)("Discount_Amount").ToString.Trim) > 0 Then

            M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_DISCAMT_TEXT", fontDtl, 0, X, brush, format, strTemp)

            If dts_Bill_Info.Tables(0).Rows(0)("Disc_Per").ToString.Trim <> "" Then
                strTemp = strTemp & " " & "(" & dts_Bill_Info.Tables(0).Rows(0)("Disc_Per").ToString.Trim & "%" & ")"
            End If
            args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
            item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
            M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_DISCAMT_VALUE", fontDtl, 0, X, brush, format, strTemp_1)

            If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                strTemp = FormatNumber(Val(dts_Bill_Info.Tables(0).Rows(0)("Discount_Amount").ToString.Trim), General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If

            args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
            Disc_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
            ' The row height is the taller of label and value.
            If Val(item_break_Len.Height.ToString.Trim) < Val(Disc_break_Len.Height.ToString.Trim) Then
                item_break_Len = Disc_break_Len
            End If

            Y = Y + Val(item_break_Len.Height.ToString.Trim)


            If General_Variables.M_Company_Data.TAX_Country = "U.A.E." Then
                ' Splits the discount between the amount before tax and the tax. Example:
                ' Total_Value 110 with taxes of 10 and ratio 0.9 prints ON Basic 10.00 and ON VAT
                ' 1.00.
                If Discount_ratio <> 1 Then ' For Including VAT in d=Basic If Exists
                    M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_GROSSAMT_TEXT", fontDtl, 0, X, brush, format, strTemp_1)

                    strTemp = "Disc. ON Basic : " + FormatNumber(((Total_Value - (Tax1_Tot_Amt + Tax2_Tot_Amt)) * (1 - Discount_ratio)), General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault) + "  ON VAT : " + FormatNumber(((Tax1_Tot_Amt + Tax2_Tot_Amt) * (1 - Discount_ratio)), General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    Disc_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)

                    Y = Y + Val(item_break_Len.Height.ToString.Trim)
                End If

            End If
            ' Net before the separate tax lines is Total_Value minus the discount, for example 110
            ' - 11 = 99. Without a discount it equals Total_Value.
            Net_Amount = Total_Value - Val((dts_Bill_Info.Tables(0).Rows(0)("Discount_Amount").ToString.Trim()))
        Else
            Net_Amount = Total_Value
        End If

        ' For Exclusive pricing with a discount, the net line prints the bill's stored net_amount
        ' rather than Net_Amount.
        If dts_Bill_Info.Tables(0).Rows(0)("Tax_Price_Mode").ToString.Trim = "Exclusive" Then
            '______________Net Amount______________________

            If Discount_ratio <> 1 Then
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_NETAMT_TEXT", fontDtl, 0, X, brush, format, strTemp)

                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                Disc_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_NETAMT_VALUE", fontDtl, 0, X, brush, format, strTemp_1)
                If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                    strTemp_1 = FormatNumber(dts_Bill_Info.Tables(0).Rows(0)("net_amount").ToString.Trim, General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                End If

                args.Graphics.DrawString(strTemp_1, fontDtl, brush, X, Y, format)
                Disc_break_Len = args.Graphics.MeasureString(strTemp_1, fontDtl)
                Y = Y + Val(Disc_break_Len.Height.ToString.Trim)
            End If
        End If
        ' Without a discount, each tax total above zero gets its own line, labelled with its name
        ' from FI_TAX_NAME, and is added to Net_Amount.
        If Discount_ratio = 1 Then
            If Tax1_Tot_Amt > 0 Then
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_NETAMT_TEXT", fontDtl, 0, X, brush, format, strTemp)
                strTemp = str_Tax1_Name
                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                Disc_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)

                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_NETAMT_VALUE", fontDtl, 0, X, brush, format)
                strTemp_1 = FormatNumber(Tax1_Tot_Amt, General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)

                args.Graphics.DrawString(strTemp_1, fontDtl, brush, X, Y, format)
                Disc_break_Len = args.Graphics.MeasureString(strTemp_1, fontDtl)
                Y = Y + Val(Disc_break_Len.Height.ToString.Trim)

                Net_Amount = Net_Amount + Tax1_Tot_Amt
            End If
        End If

        If Discount_ratio = 1 Then
            If Tax2_Tot_Amt > 0 Then
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_NETAMT_TEXT", fontDtl, 0, X, brush, format, strTemp)
                strTemp = str_Tax2_Name
                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                Disc_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_NETAMT_VALUE", fontDtl, 0, X, brush, format)

                strTemp_1 = FormatNumber(Tax2_Tot_Amt, General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                args.Graphics.DrawString(strTemp_1, fontDtl, brush, X, Y, format)
                Disc_break_Len = args.Graphics.MeasureString(strTemp_1, fontDtl)
                Y = Y + Val(Disc_break_Len.Height.ToString.Trim)
                Net_Amount = Net_Amount + Tax2_Tot_Amt
            End If
        End If


        ' The outer test holds for any ratio, so the final net line depends only on whether either
        ' tax total is positive. Example: no discount, total 100, tax 1 of 5 and no tax 2 print a
        ' net of 105.
        If Discount_ratio = 1 Or Discount_ratio <> 1 Then
            If Tax1_Tot_Amt > 0 Or Tax2_Tot_Amt > 0 Then
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_NETAMT_TEXT", fontDtl, 0, X, brush, format, strTemp)

                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                Disc_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                M_Proc_Print_Invoice_02(dts_audio_Text, "TXT_NETAMT_VALUE", fontDtl, 0, X, brush, format, strTemp_1)
                If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                    strTemp_1 = FormatNumber(Net_Amount, General_Variables.M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                End If
                args.Graphics.DrawString(strTemp_1, fontDtl, brush, X, Y, format)
                Disc_break_Len = args.Graphics.MeasureString(strTemp_1, fontDtl)
                Y = Y + Val(Disc_break_Len.Height.ToString.Trim)
            End If
        End If

        '________________ Print Lines___________________________________
        s_fetch_query = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' and F_NAME LIKE '%Txt_Footer_Line%' order by F_TOP"
        ' Footer lines named like Txt_Footer_Line, in top order. LINE draws a rule across the
        ' print width; other text is drawn as it is. Y moves on after every row by that row's
        ' measured height.
        dts_audio_Text = GetDataSet(s_fetch_query, s_Received)

        For i_cn As Short = 0 To dts_audio_Text.Tables(0).Rows.Count - 1
            M_Proc_Print_Invoice_02(dts_audio_Text, dts_audio_Text.Tables(0).Rows(i_cn)("F_NAME").ToString.Trim, fontDtl, 0, X, brush, format, strTemp)

            If strTemp.Trim <> "" Then
                If strTemp.Trim = "LINE" Then
                    args.Graphics.DrawLine(Pens.Black, 0, CSng(Y), CSng(X + Line_Print_Wdths), CSng(Y))
                    Rndm = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)
                Else
                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                End If
            End If
            item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
            Y = Y + Val(item_break_Len.Height.ToString.Trim)

        Next

        'Customer Info printing
        If dts_Bill_Info.Tables(0).Rows(0)("Bill_Note").ToString.Trim <> "" Then
            ' Notes of up to 40 characters print on one line after "Rf. :". Longer notes are cut
            ' into 30-character pieces, at most ten pieces (300 characters), stopping at the first
            ' blank piece. Example: a 75-character note prints 30, 30 and 15 characters on three
            ' lines.
            If dts_Bill_Info.Tables(0).Rows(0)("Bill_Note").ToString.Trim.Length <= 40 Then
                strTemp = "Rf. : " + dts_Bill_Info.Tables(0).Rows(0)("Bill_Note").ToString.Trim
                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

            Else
                For i_cn As Integer = 1 To 300 Step 30
                    If i_cn = 1 Then
                        strTemp = "Rf. : " + Mid(dts_Bill_Info.Tables(0).Rows(0)("Bill_Note").ToString.Trim, i_cn, 30)
                    Else
                        strTemp = Mid(dts_Bill_Info.Tables(0).Rows(0)("Bill_Note").ToString.Trim, i_cn, 30)
                    End If

                    If strTemp.Trim = "" Then
                        Exit For
                    Else
                        args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                        item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                        Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)
                    End If
                Next
            End If
        End If

        '________________Print Customer Information______________________________

        Dim s_Customer_ID As String = dts_Bill_Info.Tables(0).Rows(0)("CustomerID").ToString
        ' Non-numeric IDs are blanked, so only text that IsNumeric accepts is placed into the
        ' lookup query.
        If Not IsNumeric(s_Customer_ID) Then s_Customer_ID = ""
        s_fetch_query = "select * from FI_Caller_Master where CallerIDNumber=" & s_Customer_ID
        dts_address = GetDataSet(s_fetch_query, s_Received)
        ' A failed lookup prints nothing more. A lookup with no matching row falls back to
        ' printing the driver name alone.
        If s_Received.Trim = "" Then

            If dts_address.Tables(0).Rows.Count > 0 Then
                ' Everything from here down uses bold Arial 9.
                fontDtl = New Font("Arial", 9, FontStyle.Bold)

                args.Graphics.DrawLine(Pens.Black, 0, CSng(Y), CSng(X + Line_Print_Wdths), CSng(Y))
                ' Y moves by the height of the previous text measured in the new font, leaving
                ' space below the rule.
                Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                ' A single space is drawn to add one blank line.
                strTemp = " "

                args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                If dts_Bill_Info.Tables(0).Rows(0)("Driver_Name").ToString.Trim <> "" Then
                    strTemp = "Driver Nm : " + dts_Bill_Info.Tables(0).Rows(0)("Driver_Name").ToString.Trim

                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If
                '----------------------
                strTemp = "Customer Details"

                If strTemp.Trim <> "" Then


                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If


                '------------------------------------
                strTemp = dts_address.Tables(0).Rows(0)("FName").ToString.Trim

                ' Each name, contact and address field prints only when it is non-empty, each with
                ' its own prefix.
                If strTemp.Trim <> "" Then
                    strTemp = "F. Name: " + strTemp


                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If
                '----------------------------

                strTemp = dts_address.Tables(0).Rows(0)("MName").ToString.Trim

                If strTemp.Trim <> "" Then
                    strTemp = "M. Name: " + strTemp


                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If
                '----------------------------
                strTemp = dts_address.Tables(0).Rows(0)("LName").ToString.Trim

                If strTemp.Trim <> "" Then
                    strTemp = "L. Name: " + strTemp


                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If
                '--------------------------
                strTemp = dts_address.Tables(0).Rows(0)("CallerID").ToString.Trim

                If strTemp.Trim <> "" Then
                    strTemp = "Contact No: " + strTemp

                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If
                '----------------------------
                strTemp = dts_address.Tables(0).Rows(0)("Addl1").ToString.Trim
                If strTemp.Trim <> "" Then

                    ' Each address line is prefixed by the matching caption from
                    ' FI_Ptmast_Field_Caption (F_Text Address Line1 to Address Line5). The first
                    ' non-empty F_Value wins; with none, the bare address prints. Example: caption
                    ' Area and value North give Area : North.
                    For i_Addr As Short = 0 To dts_Ptmast_Field_Caption.Tables(0).Rows.Count - 1
                        If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Text").ToString.Trim = "Address Line1" Then
                            If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim <> "" Then
                                strTemp = dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim + " : " + strTemp
                                Exit For
                            End If
                        End If
                    Next


                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)
                End If
                '------------------------------
                strTemp = dts_address.Tables(0).Rows(0)("Addl2").ToString.Trim
                If strTemp.Trim <> "" Then

                    For i_Addr As Short = 0 To dts_Ptmast_Field_Caption.Tables(0).Rows.Count - 1
                        If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Text").ToString.Trim = "Address Line2" Then
                            If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim <> "" Then
                                strTemp = dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim + " : " + strTemp
                                Exit For
                            End If
                        End If
                    Next


                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)
                End If

                '----------------------------
                strTemp = dts_address.Tables(0).Rows(0)("Addl3").ToString.Trim
                If strTemp.Trim <> "" Then


                    For i_Addr As Short = 0 To dts_Ptmast_Field_Caption.Tables(0).Rows.Count - 1
                        If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Text").ToString.Trim = "Address Line3" Then
                            If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim <> "" Then
                                strTemp = dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim + " : " + strTemp
                                Exit For
                            End If
                        End If
                    Next


                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)
                End If
                '---------------------------
                strTemp = dts_address.Tables(0).Rows(0)("Addl4").ToString.Trim
                If strTemp.Trim <> "" Then

                    For i_Addr As Short = 0 To dts_Ptmast_Field_Caption.Tables(0).Rows.Count - 1
                        If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Text").ToString.Trim = "Address Line4" Then
                            If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim <> "" Then
                                strTemp = dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim + " : " + strTemp
                                Exit For
                            End If
                        End If
                    Next

                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If
                '----------------------------
                strTemp = dts_address.Tables(0).Rows(0)("Addl5").ToString.Trim
                If strTemp.Trim <> "" Then

                    For i_Addr As Short = 0 To dts_Ptmast_Field_Caption.Tables(0).Rows.Count - 1
                        If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Text").ToString.Trim = "Address Line5" Then
                            If dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim <> "" Then
                                strTemp = dts_Ptmast_Field_Caption.Tables(0).Rows(i_Addr)("F_Value").ToString.Trim + " : " + strTemp
                                Exit For
                            End If
                        End If
                    Next


                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If
            Else

                ' With no customer row, a rule, a blank line and the driver name print, and only
                ' when a driver is set.
                If dts_Bill_Info.Tables(0).Rows(0)("Driver_Name").ToString.Trim <> "" Then
                    args.Graphics.DrawLine(Pens.Black, 0, CSng(Y), CSng(X + Line_Print_Wdths), CSng(Y))
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                    strTemp = " "

                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                    strTemp = "Driver Nm : " + dts_Bill_Info.Tables(0).Rows(0)("Driver_Name").ToString.Trim

                    args.Graphics.DrawString(strTemp, fontDtl, brush, X, Y, format)
                    item_break_Len = args.Graphics.MeasureString(strTemp, fontDtl)
                    Y = Y + Val(args.Graphics.MeasureString(strTemp, fontDtl).Height.ToString.Trim)

                End If
            End If
        Else

        End If

        ' Releases the datasets used for this page. Each print call queries everything again.
        dts_Bill_Info.Dispose()
        dts.Dispose()
        dts_Bill_Info_DA_LTOL.Dispose()
        dts_Temp_1.Dispose()
        dts_Bill_Detail.Dispose()
        dts_Bill_Info.Dispose()
        dts_address.Dispose()
        dts_audio_Text.Dispose()

        dts_Bill_Info = Nothing
        dts = Nothing
        dts_Bill_Info_DA_LTOL = Nothing
        dts_Temp_1 = Nothing
        dts_Bill_Detail = Nothing
        dts_Bill_Info = Nothing
        dts_address = Nothing
        dts_audio_Text = Nothing
        dts_Ptmast_Field_Caption = Nothing

    End Sub

End Module
