' Draws one receipt page onto the print graphics, working from the top of the page down with a
' running vertical position that each section moves on by the measured height of what it drew. The
' SQL from M_Proc_Make_Invoice_String fills a temporary table named per machine and time with the
' invoice rows. That table is dropped before it is built and again at the end. Layout comes from
' FI_RECEIPT_FORMAT_DESIGN rows split into header, detail and footer parts, and each draw is
' preceded by a call to M_Proc_Print_Receipt_02 with a field name. After the item lines come
' totals, VAT, payments, customer details, an optional tax breakup, footer lines, a barcode and
' images.
Partial Module Main

    ''' <summary>
    ''' Handles a PrintPage event, so everything is drawn on args.Graphics. args.HasMorePages is
    ''' never set, so the receipt is printed as a single page and anything placed past the page edge
    ''' does not carry over. XXX_Invoice_No, used further down for the payment, discount-remark and
    ''' KOT lookups, must already hold the invoice being printed.
    ''' </summary>
    Private Sub M_Proc_Print_Receipt_01(sender As Object, args As System.Drawing.Printing.PrintPageEventArgs)
        Dim XXX_SQL As String = ""
        Dim XXX_Err_Msg As String = ""
        Dim XXX_DS As New DataSet
        Dim XXX_DS_other As New DataSet
        Dim XXX_Data_Set_For_Norms As New DataSet
        Dim XXX_DS_Cont_Details As New DataSet
        ' Default font for header and item text. It is replaced by a 9-point Arial when a bill
        ' note is printed and again before the customer block, the tax breakup and the KOT line,
        ' so each later section inherits whichever font was set last.
        Dim XXX_Font As Font = New Font("Arial", 11)
        ' Running Y position shared by the header, totals, payment and footer sections. The item
        ' section keeps its own four column tops and folds them back into this value when the
        ' footer starts.
        Dim XXX_Footer_Top As Double = 0
        Dim XXX_Left As Double = 0
        Dim XXX_Text_Value As String = ""
        Dim XXX_Text_Format As String = ""
        Dim XXX_StrFormat As New StringFormat
        Dim XXX_BoshBrush As Brush = Brushes.Black
        Dim XXX_Detail_Top As Single
        Dim XXX_Item_Text_Left As Single = 0
        Dim XXX_Item_Text_Top As Single = 0
        Dim XXX_Item_Qty_Left As Single = 0
        Dim XXX_Item_Qty_Top As Single = 0
        Dim XXX_Item_Rate_Left As Single = 0
        Dim XXX_Item_Rate_Top As Single = 0
        Dim XXX_Item_Value_Left As Single = 0
        Dim XXX_Item_Value_Top As Single = 0
        ' Value of the current item line, computed as quantity times rate. It is overwritten on
        ' each row; XXX_Total_Net_Amt below holds the running sum.
        Dim XXX_Total_Qra_Amt As Double = 0
        Dim XXX_Total_Net_Amt As Double = 0
        Dim XXX_Total_Gross_Amt As Double = 0
        Dim XXX_Total_Dis_Amt As Double = 0
        Dim XXX_Net_Amount As Double = 0
        Dim XXX_Foot_Tendered_Amt As Double = 0
        Dim XXX_Foot_Return_Amt As Double = 0
        Dim XXX_Total_Tendered_Amt As Double = 0
        Dim XXX_Size_Item_Text As SizeF
        Dim XXX_Height_line As Single
        Dim XXX_Size_Item_Qty_Text As SizeF
        Dim XXX_Caption_Top As Single
        Dim XXX_Text_Add As String = ""
        Dim XXX_Text_Kitchen_Add As String = ""
        ' Right end of the horizontal separator lines. It keeps 350 unless the design row for
        ' TXT_VALUE_TEXT gives a left position, in which case it becomes that position plus 7.
        Dim XXX_Max_Left As Short = 350
        Dim XXX_DS_KOT_No As New DataSet
        ' Per-invoice tax totals, summed across all item rows as unit tax amount times quantity.
        ' They decide whether the VAT lines and the second net-amount line are printed at all.
        Dim XXX_Total_VAT01_Amt As Double = 0
        Dim XXX_Total_VAT02_Amt As Double = 0
        Dim XXX_Add_line_1 As String = ""
        Dim XXX_Add_line_2 As String = ""
        Dim XXX_Add_line_3 As String = ""
        Dim XXX_Add_line_4 As String = ""
        Dim XXX_Add_line_5 As String = ""
        Dim XXX_DS_Norms As New DataSet
        Dim XXX_DS_Taxes As New DataSet
        Dim XXX_DS_Fields_Caption As New DataSet
        Dim XXX_DS_for_FS_Vat As New DataSet
        Dim XXX_Tax01_Name As String = ""
        Dim XXX_Tax02_Name As String = ""
        ' Name of the temporary table that holds this print's invoice rows. It is built from the
        ' machine name plus a timestamp so that prints from different terminals do not share a
        ' table.
        Dim XXX_Temp_Recp_File_Name As String


        '---------------------------------------
        Dim Col_Fields_Captions_SQL As String = "select F_Text,F_Value from FI_Ptmast_Field_Caption"

        ' Field-caption pairs that later supply the printed labels for the five customer address
        ' lines. If this query fails, nothing is drawn and the page prints blank.
        XXX_DS_Fields_Caption = GetDataSet(Col_Fields_Captions_SQL, XXX_Err_Msg, "", True)

        If (XXX_Err_Msg.Trim <> "") Then
            MsgBox(XXX_Err_Msg, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        '---------------------------------------
        XXX_Temp_Recp_File_Name = "Temp_Rnd_RECEIPT_PRINT" & My.Computer.Name.ToString.Trim.Replace("-", "").Replace(".", "").Replace(" ", "")
        XXX_Temp_Recp_File_Name = Remove_SpecialChar(XXX_Temp_Recp_File_Name)
        ' Appends ten digits, day, month, hour (12-hour clock with hh), minute and second, so two
        ' prints from one machine get different tables unless they fall in the same second.
        XXX_Temp_Recp_File_Name = XXX_Temp_Recp_File_Name & Format(Now, "ddMMhhmmss")
        XXX_Tax01_Name = ""
        XXX_Tax02_Name = ""
        ' Tax names are taken in TAX_TEXT order. The first row names tax 1 and the second names
        ' tax 2. With fewer rows the missing names stay empty, and the matching VAT label then
        ' prints as an empty string.
        Dim St_Tax_Name_SQL As String = "select TAX_TEXT,TAX_NAME from FI_TAX_NAME order by TAX_TEXT"
        ' XXX_DS_KOT_No is reused as a scratch dataset here, for the max-left lookup, the discount
        ' reason and the KOT flag, so its contents depend on which step ran last.
        XXX_DS_KOT_No = GetDataSet(St_Tax_Name_SQL, XXX_Err_Msg, "", True)
        If (XXX_Err_Msg.Trim <> "") Then
            Dim XX_MSGBOX As New MsgBoxThinkSoft(M_MsgBox_Title, XXX_Err_Msg, "", True, 0, True)
            XX_MSGBOX.ShowDialog()
            XX_MSGBOX.Dispose()
            Exit Sub
        Else
            If (XXX_DS_KOT_No.Tables(0).Rows.Count > 0) Then
                XXX_Tax01_Name = XXX_DS_KOT_No.Tables(0).Rows(0)("TAX_NAME").ToString.Trim
            End If
            If (XXX_DS_KOT_No.Tables(0).Rows.Count > 1) Then
                XXX_Tax02_Name = XXX_DS_KOT_No.Tables(0).Rows(1)("TAX_NAME").ToString.Trim
            End If
        End If

        '---------------------------------------


        XXX_SQL = "drop table " & XXX_Temp_Recp_File_Name
        ' Drops any table left under this name before M_Proc_Make_Invoice_String rebuilds it. The
        ' error message from the drop is not checked, because on a fresh name the table normally
        ' does not exist yet.
        ExecuteSQL(XXX_SQL, XXX_Err_Msg)

        ' The returned SQL both creates the temporary table and selects the invoice rows from it.
        ' Every later column read, such as Item_desc, Qty, Rate, Net_Amount or Bill_Note, depends
        ' on the columns this statement produces.
        XXX_SQL = M_Proc_Make_Invoice_String(XXX_Temp_Recp_File_Name, "Receipt")

        XXX_DS = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
        If (XXX_DS Is Nothing) Then
            MsgBox("Sorry Record not created........!")
            Exit Sub
        End If
        ' With no rows there is nothing to print, so the temporary table is dropped before
        ' leaving. Every later step reads row 0 for invoice-level values, so it needs at least one
        ' row.
        If (XXX_DS.Tables(0).Rows.Count = 0) Then
            MsgBox("Sorry Record not available........!")
            XXX_SQL = "drop table " & XXX_Temp_Recp_File_Name
            ExecuteSQL(XXX_SQL, XXX_Err_Msg)
            Exit Sub
        End If

        ' Moves the first item whose description contains DELIVERY, in any letter case, to the end
        ' of the table so that it prints as the last item line. The row is copied through
        ' ItemArray before RemoveAt because a removed DataRow cannot be reinserted directly. Exit
        ' For stops after one move, so only the first delivery row is relocated.
        For i As Short = 0 To XXX_DS.Tables(0).Rows.Count - 1
            If InStr(XXX_DS.Tables(0).Rows(i)("Item_desc").ToString.ToUpper, "DELIVERY") > 0 Then
                Dim rw As DataRow
                rw = XXX_DS.Tables(0).Rows(i)
                Dim dupRow As DataRow
                dupRow = XXX_DS.Tables(0).NewRow
                dupRow.ItemArray = rw.ItemArray
                XXX_DS.Tables(0).Rows.RemoveAt(i)
                XXX_DS.Tables(0).Rows.InsertAt(dupRow, XXX_DS.Tables(0).Rows.Count)
                Exit For
            End If
        Next

        ' Writes the invoice rows with their schema to Receipt.xml in the application folder and
        ' loads the returned XML text back into a separate dataset. XXX_DS, not the reloaded copy,
        ' is what the rest of the page reads.
        Dim XXX_Write_On_XMLFile As String = My.Application.Info.DirectoryPath & "\Receipt.xml"
        Dim XXX_XML_Text As String = M_Proc_DataSet_TO_XML_With_Schema(XXX_DS, XXX_Write_On_XMLFile)
        Dim XXX_DS_pp As DataSet
        XXX_DS_pp = New DataSet
        XXX_DS_pp = M_Proc_XML_TO_DataSet(XXX_XML_Text)

        ' Logo defaults are a 100 by 100 image at the page origin. They are used when logo.jpg
        ' exists but FI_Logo_Picture_Printing has no row. Without the file all four values drop to
        ' 0, so the header offset added below becomes zero.
        Dim X_Logo As Integer = 0
        Dim Y_Logo As Integer = 0
        Dim W_Logo As Integer = 100
        Dim H_Logo As Integer = 100

        ' The header logo is drawn only when logo.jpg is present in the application folder. Its
        ' size and position come from the first row of FI_Logo_Picture_Printing, converted with
        ' CInt. A non-numeric value there throws and aborts the page.
        If (System.IO.File.Exists(My.Application.Info.DirectoryPath & "\logo.jpg") = True) Then

            XXX_SQL = "select * from FI_Logo_Picture_Printing"
            XXX_DS_Cont_Details = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
            If (XXX_Err_Msg.Trim = "") Then
                If (XXX_DS_Cont_Details.Tables(0).Rows.Count > 0) Then
                    X_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_X").ToString)
                    Y_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_Y").ToString)
                    W_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_WIDTH").ToString)
                    H_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_HEIGHT").ToString)
                End If
            End If
            Dim XX_Path_Str As String = My.Application.Info.DirectoryPath & "/logo.jpg"
            Dim XX_Picture_Part As Image = Image.FromFile(XX_Path_Str)
            args.Graphics.DrawImage(XX_Picture_Part, X_Logo, Y_Logo, W_Logo, H_Logo)
            XX_Picture_Part.Dispose()

        Else
            ' Zeroing the logo values keeps the later H_Logo plus Y_Logo offsets from pushing the
            ' header and item rows down when no logo is printed.
            X_Logo = 0 : Y_Logo = 0 : H_Logo = 0 : W_Logo = 0
        End If

        XXX_SQL = "select F_LEFT from FI_receipt_FORMAT_DESIGN where f_name ='TXT_VALUE_TEXT'"
        XXX_DS_KOT_No = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
        If (XXX_DS_KOT_No.Tables(0).Rows.Count > 0) Then
            XXX_Max_Left = Val(XXX_DS_KOT_No.Tables(0).Rows(0)(0)) + 7
        End If
        XXX_DS_KOT_No.Dispose()

        ' Header fields are processed in F_TOP order, so each visible header row is handled top to
        ' bottom before the detail section starts.
        XXX_SQL = "select * from FI_receipt_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True' ORDER BY F_TOP"

        XXX_DS_other = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
        ' For each header row, M_Proc_Print_Receipt_02 receives the row's field name together with
        ' the font, top, left, brush and format variables that the following DrawString uses.
        ' M_Proc_Print_Receipt_03 then supplies the text for that row from the invoice data.
        For k As Short = 0 To XXX_DS_other.Tables(0).Rows.Count - 1
            XXX_Text_Value = ""
            M_Proc_Print_Receipt_02(XXX_DS_other, XXX_DS_other.Tables(0).Rows(k)("F_NAME").ToString.Trim, XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            ' The logo height plus its Y offset is added to the top after the call for each header
            ' row, so header text is placed below the logo area. With no logo both values are 0
            ' and nothing is added.
            XXX_Footer_Top = XXX_Footer_Top + H_Logo + Y_Logo
            XXX_Text_Value = M_Proc_Print_Receipt_03(XXX_DS_other, XXX_DS, k)
            If (XXX_Text_Value.Trim <> "") Then
                ' A header value of exactly LINE draws nothing in this loop. Empty values are
                ' skipped as well, and only other text is drawn.
                If (XXX_Text_Value.Trim = "LINE") Then
                Else
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                End If
            End If

        Next

        ' The bill note prints only when the first invoice row carries one. Get_Bill_Notes
        ' supplies a label that replaces the default Rf. prefix, with double quotes removed from
        ' it.
        If (XXX_DS.Tables(0).Rows(0)("Bill_Note").ToString.Trim <> "") Then
            Dim St_RF_Name As String = Get_Bill_Notes()
            St_RF_Name = St_RF_Name.Replace("""", "")
            ' Notes of up to 40 characters fit on one 9-point line. Longer notes are cut into
            ' 30-character slices in the Else branch. XXX_Height_line records the added height so
            ' the item rows can be pushed down by the same amount.
            If (XXX_DS.Tables(0).Rows(0)("Bill_Note").ToString.Trim.Length <= 40) Then  ''40 is Check APprox Character given  Based on Font Size
                XXX_Font = New Font("Arial", 9, FontStyle.Regular)
                XXX_Text_Value = "Rf. : " & XXX_DS.Tables(0).Rows(0)("Bill_Note").ToString.Trim
                If (St_RF_Name.Trim <> "") Then
                    XXX_Text_Value = " : " & XXX_DS.Tables(0).Rows(0)("Bill_Note").ToString.Trim
                    XXX_Text_Value = St_RF_Name + XXX_Text_Value
                End If
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Height_line = Val(XXX_Size_Item_Text.Height.ToString.Trim)
            Else
                XXX_Font = New Font("Arial", 9, FontStyle.Regular)
                ' Steps through the note in 30-character slices starting at positions 1, 31, 61
                ' and so on, up to 300 characters. For a 65-character note, the slices are 1 to 30
                ' with the prefix, 31 to 60, and 61 to 65. At position 91 Mid returns an empty
                ' string and the loop exits.
                For i As Integer = 1 To 300 Step 30
                    If (i = 1) Then
                        XXX_Text_Value = "Rf. : " & Mid(XXX_DS.Tables(0).Rows(0)("Bill_Note").ToString.Trim, i, 30)   ''30 is Check APprox Character given  Based on Font Size
                        If (St_RF_Name.Trim <> "") Then XXX_Text_Value = XXX_Text_Value.Replace("Rf. : ", St_RF_Name + " : ")
                    Else
                        XXX_Text_Value = Mid(XXX_DS.Tables(0).Rows(0)("Bill_Note").ToString.Trim, i, 30)
                    End If
                    ' Mid returns an empty string once the start position passes the end of the
                    ' note, which is how the slicing stops before its 300-character limit.
                    If (XXX_Text_Value.Trim = "") Then Exit For
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                    XXX_Height_line = XXX_Height_line + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                Next
            End If
        End If


        ' A 5-unit gap, then a rule under the header. XXX_Caption_Top starts here, so the column
        ' captions sit just under that rule.
        XXX_Footer_Top = XXX_Footer_Top + 5
        XXX_Caption_Top = XXX_Footer_Top
        ' Both Y values are the same, so the line is horizontal, running from x 0 to XXX_Max_Left.
        args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Caption_Top), CInt(XXX_Max_Left), CInt(XXX_Footer_Top))

        ' The column caption row starts 5 units below the header rule.
        XXX_Caption_Top = XXX_Caption_Top + 5

        ' Detail design rows give the left and top of the four item columns: item text, quantity,
        ' rate and value. Row 0 is read straight away for F_TOP, so at least one visible detail
        ' row must exist or the page fails here.
        XXX_SQL = "select * from FI_RECEIPT_FORMAT_DESIGN WHERE " & _
                  "F_REPORT_PART='Grp_Detail' AND F_VISIBLE='True'"

        XXX_DS_other = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
        ' The top of the first detail row is read into XXX_Detail_Top, separately from the four
        ' column positions read in the loop below.
        XXX_Detail_Top = CSng(XXX_DS_other.Tables(0).Rows(0)("F_TOP").ToString.Trim)
        ' Picks the left and top of each of the four columns by field name. A column whose name is
        ' absent keeps 0 for both, so its text would print at the left margin and at the top
        ' offset alone.
        For k As Short = 0 To XXX_DS_other.Tables(0).Rows.Count - 1

            If (XXX_DS_other.Tables(0).Rows(k)("F_NAME").ToString.Trim = "TXT_ITEM_TEXT") Then
                XXX_Item_Text_Left = CSng(XXX_DS_other.Tables(0).Rows(k)("F_LEFT").ToString.Trim)
                XXX_Item_Text_Top = CSng(XXX_DS_other.Tables(0).Rows(k)("F_TOP").ToString.Trim)
            End If

            If (XXX_DS_other.Tables(0).Rows(k)("F_NAME").ToString.Trim = "TXT_QTY_TEXT") Then
                XXX_Item_Qty_Left = CSng(XXX_DS_other.Tables(0).Rows(k)("F_LEFT").ToString.Trim)
                XXX_Item_Qty_Top = CSng(XXX_DS_other.Tables(0).Rows(k)("F_TOP").ToString.Trim)
            End If

            If (XXX_DS_other.Tables(0).Rows(k)("F_NAME").ToString.Trim = "TXT_RATE_TEXT") Then
                XXX_Item_Rate_Left = CSng(XXX_DS_other.Tables(0).Rows(k)("F_LEFT").ToString.Trim)
                XXX_Item_Rate_Top = CSng(XXX_DS_other.Tables(0).Rows(k)("F_TOP").ToString.Trim)
            End If


            If (XXX_DS_other.Tables(0).Rows(k)("F_NAME").ToString.Trim = "TXT_VALUE_TEXT") Then
                XXX_Item_Value_Left = CSng(XXX_DS_other.Tables(0).Rows(k)("F_LEFT").ToString.Trim)
                XXX_Item_Value_Top = CSng(XXX_DS_other.Tables(0).Rows(k)("F_TOP").ToString.Trim)
            End If

        Next


        ' Column tops are design positions relative to the item area. Adding the logo height, its
        ' Y offset and the height taken by the bill note moves them below those blocks. For
        ' example, a design top of 120, a logo of 80 at Y 10 and two note lines of 14 give 120 +
        ' 80 + 10 + 28 = 238.
        XXX_Item_Text_Top = XXX_Item_Text_Top + H_Logo + Y_Logo + XXX_Height_line
        XXX_Item_Qty_Top = XXX_Item_Qty_Top + H_Logo + Y_Logo + XXX_Height_line
        XXX_Item_Rate_Top = XXX_Item_Rate_Top + H_Logo + Y_Logo + XXX_Height_line
        XXX_Item_Value_Top = XXX_Item_Value_Top + H_Logo + Y_Logo + XXX_Height_line


        ' The item caption decides the caption layout. If it contains a slash, each caption is
        ' split on slash into two lines, for example Item/Desc; otherwise a single caption row is
        ' printed.
        XXX_Text_Value = M_Sub_Proc_Get_Value_From_Text(XXX_DS_other, 0, "TXT_ITEM_TEXT", "F_TEXT")

        ' Two passes: k = 0 prints the part before the slash and k = 1 the part after it. Each
        ' column is printed only when its caption has a non-empty part k. The GoTo labels skip to
        ' the next column when it does not.
        If (InStr(XXX_Text_Value, "/") > 0) Then
            For k As Short = 0 To 1
                XXX_Text_Value = M_Sub_Proc_Get_Value_From_Text(XXX_DS_other, 0, "TXT_ITEM_TEXT", "F_TEXT")
                Dim aray As Array = XXX_Text_Value.Split("/"c)
                ' When the split gives fewer than k + 1 parts, or part k is blank, the item
                ' caption is not drawn and control jumps to the quantity caption.
                If (aray.Length < (k + 1)) Then GoTo ag1
                If (aray(k).ToString.Trim = "") Then GoTo ag1
                XXX_Text_Value = aray(k).ToString.Trim
                XXX_Text_Value = XXX_Text_Value.Replace("TEXT", "")
                M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_ITEM_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Caption_Top, XXX_StrFormat)
ag1:
                XXX_Text_Value = M_Sub_Proc_Get_Value_From_Text(XXX_DS_other, 0, "TXT_QTY_TEXT", "F_TEXT")
                Dim aray1 As Array = XXX_Text_Value.Split("/"c)
                If (aray1.Length < (k + 1)) Then GoTo ag2
                If (aray1(k).ToString.Trim = "") Then GoTo ag2
                XXX_Text_Value = aray1(k).ToString.Trim
                M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_QTY_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Caption_Top, XXX_StrFormat)

ag2:
                XXX_Text_Value = M_Sub_Proc_Get_Value_From_Text(XXX_DS_other, 0, "TXT_RATE_TEXT", "F_TEXT")
                Dim aray2 As Array = XXX_Text_Value.Split("/"c)
                If (aray2.Length < (k + 1)) Then GoTo ag3
                If (aray2(k).ToString.Trim = "") Then GoTo ag3
                XXX_Text_Value = aray2(k).ToString.Trim
                M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RATE_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Caption_Top, XXX_StrFormat)
ag3:
                ' The value caption is also skipped when the rate caption had no part k, so a
                ' two-line value caption needs a two-part rate caption as well.
                If (aray2.Length < (k + 1)) Then GoTo aga
                XXX_Text_Value = M_Sub_Proc_Get_Value_From_Text(XXX_DS_other, 0, "TXT_VALUE_TEXT", "F_TEXT")
                Dim aray3 As Array = XXX_Text_Value.Split("/"c)
                If (aray3.Length < (k + 1)) Then GoTo aga
                If (aray3(k).ToString.Trim = "") Then GoTo aga
                XXX_Text_Value = aray3(k).ToString.Trim
                M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_VALUE_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Caption_Top, XXX_StrFormat)
aga:
                ' The caption top moves down by the height of the last text measured in this pass.
                ' If every column skipped its draw, this measures whatever text was left over from
                ' the previous step.
                XXX_Caption_Top = XXX_Caption_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                ' After the second caption line, all four item column tops are pushed down by one
                ' line. Otherwise the first item row would overlap the second caption line.
                If (k = 1) Then
                    XXX_Item_Text_Top = XXX_Item_Text_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                    XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                    XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                    XXX_Item_Value_Top = XXX_Item_Value_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

            Next

        Else
            ' Single-line captions are drawn at each column's own left from the detail design, at
            ' the shared caption top. The literal assigned first is overwritten by the design text
            ' at once.
            XXX_Text_Value = "ITEM"
            XXX_Text_Value = M_Sub_Proc_Get_Value_From_Text(XXX_DS_other, 0, "TXT_ITEM_TEXT", "F_TEXT")
            XXX_Text_Value = XXX_Text_Value.Replace("TEXT", "")
            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_ITEM_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Text_Left, XXX_Caption_Top, XXX_StrFormat)

            XXX_Text_Value = "QTY"
            XXX_Text_Value = M_Sub_Proc_Get_Value_From_Text(XXX_DS_other, 0, "TXT_QTY_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_QTY_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Qty_Left, XXX_Caption_Top, XXX_StrFormat)

            XXX_Text_Value = "RATE"
            XXX_Text_Value = M_Sub_Proc_Get_Value_From_Text(XXX_DS_other, 0, "TXT_RATE_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RATE_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Rate_Left, XXX_Caption_Top, XXX_StrFormat)


            XXX_Text_Value = "VALUE"
            XXX_Text_Value = M_Sub_Proc_Get_Value_From_Text(XXX_DS_other, 0, "TXT_VALUE_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_VALUE_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Value_Left, XXX_Caption_Top, XXX_StrFormat)
            XXX_Caption_Top = XXX_Caption_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

        End If
        ' A rule under the caption row. Item rows start at their own column tops, not at this
        ' line, so the design tops must leave room for the captions.
        args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Caption_Top), 0 + XXX_Max_Left, CInt(XXX_Caption_Top))
        Dim XXX_Item_mode As String = ""
        ' Each invoice row becomes one item line plus optional extra lines: a description
        ' continuation, the other-language text, staff, two serial numbers, a taxable breakdown
        ' and a discount note. Every extra line moves all four column tops down together so the
        ' columns stay aligned.
        For i1 As Short = 0 To XXX_DS.Tables(0).Rows.Count - 1
            ' Tax totals are unit tax amounts times quantity. For example, TAX1_RAmt 0.5 on a
            ' quantity of 3 adds 1.5 to the first VAT total. Val turns blank values into 0.
            XXX_Total_VAT01_Amt = XXX_Total_VAT01_Amt + Val(XXX_DS.Tables(0).Rows(i1)("TAX1_RAmt").ToString.Trim) * Val(XXX_DS.Tables(0).Rows(i1)("Qty").ToString.Trim)
            XXX_Total_VAT02_Amt = XXX_Total_VAT02_Amt + Val(XXX_DS.Tables(0).Rows(i1)("TAX2_RAmt").ToString.Trim) * Val(XXX_DS.Tables(0).Rows(i1)("Qty").ToString.Trim)

            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_ITEM_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            XXX_Text_Value = XXX_DS.Tables(0).Rows(i1)("ITEM_desc").ToString.Trim
            XXX_Item_mode = XXX_DS.Tables(0).Rows(i1)("ProductMode").ToString.Trim
            ' Descriptions at or over M_Max_Item_Desc_Charactors_In_Line characters are split into
            ' a first line and a remainder printed beneath. With a limit of 20 and a 26-character
            ' description, 20 characters go on the item line and the last 6 on the next line.
            If Val(XXX_Text_Value.Trim.Length) >= M_Max_Item_Desc_Charactors_In_Line Then
                XXX_Text_Add = XXX_Text_Value.Substring(0, M_Max_Item_Desc_Charactors_In_Line)
                XXX_Text_Kitchen_Add = XXX_Text_Value.Substring(M_Max_Item_Desc_Charactors_In_Line, XXX_Text_Value.Trim.Length - M_Max_Item_Desc_Charactors_In_Line)
            Else
                XXX_Text_Add = XXX_Text_Value.Substring(0, XXX_Text_Value.Trim.Length)
                XXX_Text_Kitchen_Add = ""
            End If

            ' Modifier rows are marked with a non-breaking space and an asterisk on both parts of
            ' the description, and they print no quantity further down.
            If (XXX_Item_mode = "Modifier") Then
                If (XXX_Text_Add.Trim <> "") Then
                    XXX_Text_Add = ChrW(160) & "*" & XXX_Text_Add.Trim
                End If
                If (XXX_Text_Kitchen_Add.Trim <> "") Then
                    XXX_Text_Kitchen_Add = ChrW(160) & "*" & XXX_Text_Kitchen_Add.Trim
                End If
            End If

            ' Combo child rows, Single mode with a ComboId above 0, get three non-breaking spaces
            ' and an asterisk so they appear indented under their combo. The check is made only
            ' when the ComboID column exists at an index above 0.
            If (XXX_DS.Tables(0).Columns.IndexOf("ComboID") > 0) Then
                If (XXX_Item_mode = "Single" And Val(XXX_DS.Tables(0).Rows(i1)("ComboId")) > 0) Then
                    XXX_Text_Add = ChrW(160) & ChrW(160) & ChrW(160) & "*" & XXX_Text_Add
                    XXX_Text_Kitchen_Add = ChrW(160) & ChrW(160) & ChrW(160) & "*" & XXX_Text_Kitchen_Add
                End If
            End If

            args.Graphics.DrawString(XXX_Text_Add, XXX_Font, XXX_BoshBrush, XXX_Item_Text_Left, XXX_Item_Text_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Add, XXX_Font)
            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_QTY_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            XXX_Text_Value = XXX_DS.Tables(0).Rows(i1)("QTY").ToString.Trim
            ' With a quantity decimal setting above 0, the quantity is formatted to that many
            ' places with digit grouping. Otherwise the raw stored text is printed.
            If (Val(M_Company_Data.Qty_Decimal) > 0) Then XXX_Text_Value = FormatNumber(XXX_Text_Value, M_Company_Data.Qty_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            ' Modifier lines print a single space in the quantity column. The space is still
            ' measured, so the row height logic below works as for other rows.
            If (XXX_Item_mode = "Modifier") Then
                XXX_Text_Value = " "
            End If
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Qty_Left, XXX_Item_Qty_Top, XXX_StrFormat)
            XXX_Size_Item_Qty_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            ' The row height is the tallest of the four column texts. The same height is added to
            ' all four tops so the next row starts level in every column.
            If Val(XXX_Size_Item_Qty_Text.Height.ToString.Trim) > Val(XXX_Size_Item_Text.Height.ToString.Trim) Then
                XXX_Size_Item_Text = XXX_Size_Item_Qty_Text
            End If

            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RATE_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            XXX_Text_Value = XXX_DS.Tables(0).Rows(i1)("RATE").ToString.Trim
            If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Value = FormatNumber(XXX_Text_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)

            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Rate_Left, XXX_Item_Rate_Top, XXX_StrFormat)
            XXX_Size_Item_Qty_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            If Val(XXX_Size_Item_Qty_Text.Height.ToString.Trim) > Val(XXX_Size_Item_Text.Height.ToString.Trim) Then
                XXX_Size_Item_Text = XXX_Size_Item_Qty_Text
            End If

            ' The line value is recomputed from the Qty and Rate text, not read from a stored
            ' amount, and added to XXX_Total_Net_Amt. For example, a quantity of 2 at a rate of
            ' 12.5 gives 25.
            XXX_Total_Qra_Amt = XXX_DS.Tables(0).Rows(i1)("QTY").ToString.Trim * XXX_DS.Tables(0).Rows(i1)("RATE").ToString.Trim
            XXX_Total_Net_Amt = XXX_Total_Net_Amt + XXX_Total_Qra_Amt

            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_VALUE_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            XXX_Text_Value = XXX_Total_Qra_Amt.ToString
            If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Value = FormatNumber(XXX_Total_Qra_Amt, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)

            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Value_Left, XXX_Item_Value_Top, XXX_StrFormat)
            XXX_Size_Item_Qty_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            If Val(XXX_Size_Item_Qty_Text.Height.ToString.Trim) > Val(XXX_Size_Item_Text.Height.ToString.Trim) Then
                XXX_Size_Item_Text = XXX_Size_Item_Qty_Text
            End If


            ' All four tops advance by the tallest height measured for this row, which keeps the
            ' columns aligned for the next line.
            XXX_Item_Text_Top = XXX_Item_Text_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            XXX_Item_Value_Top = XXX_Item_Value_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)


            ' The description remainder goes on its own line under the item column, and all four
            ' tops move down by its height.
            If XXX_Text_Kitchen_Add.Trim <> "" Then
                M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_ITEM_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
                args.Graphics.DrawString(XXX_Text_Kitchen_Add, XXX_Font, XXX_BoshBrush, XXX_Item_Text_Left, XXX_Item_Text_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Kitchen_Add, XXX_Font)
                XXX_Item_Text_Top = XXX_Item_Text_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Value_Top = XXX_Item_Value_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            End If


            ' A description in the other language, when present, prints on its own line under the
            ' item text.
            XXX_Text_Value = XXX_DS.Tables(0).Rows(i1)("Desc_Other_Language").ToString.Trim

            If XXX_Text_Value.Trim <> "" Then
                M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_ITEM_TEXT", XXX_Font, XXX_Footer_Top, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Text_Left, XXX_Item_Text_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                XXX_Item_Text_Top = XXX_Item_Text_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Value_Top = XXX_Item_Value_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            End If


            ' Staff name and the two serial number fields each add a line under the item.
            ' FormatFlags is reset to 0 first so the text runs left to right even if an earlier
            ' step set right-to-left.
            If XXX_DS.Tables(0).Rows(i1)("ServiceProviderName").ToString.Trim <> "" Then
                XXX_Text_Value = "Staff Name : " & XXX_DS.Tables(0).Rows(i1)("ServiceProviderName").ToString.Trim
                XXX_StrFormat.FormatFlags = 0
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Text_Left, XXX_Item_Text_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                XXX_Item_Text_Top = XXX_Item_Text_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Value_Top = XXX_Item_Value_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            End If
            If XXX_DS.Tables(0).Rows(i1)("IMEI1").ToString.Trim <> "" Then
                XXX_Text_Value = "SR. : " & XXX_DS.Tables(0).Rows(i1)("IMEI1").ToString.Trim
                XXX_StrFormat.FormatFlags = 0
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Text_Left, XXX_Item_Text_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                XXX_Item_Text_Top = XXX_Item_Text_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Value_Top = XXX_Item_Value_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            End If
            If XXX_DS.Tables(0).Rows(i1)("IMEI2").ToString.Trim <> "" Then
                XXX_Text_Value = "SR. : " & XXX_DS.Tables(0).Rows(i1)("IMEI2").ToString.Trim
                XXX_StrFormat.FormatFlags = 0
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Text_Left, XXX_Item_Text_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                XXX_Item_Text_Top = XXX_Item_Text_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                XXX_Item_Value_Top = XXX_Item_Value_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            End If

            ' The LTOL_TAX flag is read from the first detail design row. When it is Yes, every
            ' item with a positive first tax gets a taxable-amount line.
            If (XXX_DS_other.Tables(0).Rows(0)("LTOL_TAX").ToString.Trim = "Yes") Then
                If Val(XXX_DS.Tables(0).Rows(i1)("tax1_Ramt")) > 0 Then
                    ' Builds the per-item tax line. For example, Rate_WOT 10, quantity 2, tax1 5
                    ' and tax1_RAmt 0.5 give Taxable : 20 VAT @ 5 followed by 1.00, with the
                    ' amount shown at Rate_Decimal places.
                    XXX_Text_Value = "Taxable : " & Math.Round((XXX_DS.Tables(0).Rows(i1)("Rate_WOT") * XXX_DS.Tables(0).Rows(i1)("Qty")), 3) & " VAT @ " & FormatNumber(XXX_DS.Tables(0).Rows(i1)("tax1").ToString.Trim, 0, TriState.True, TriState.UseDefault, TriState.UseDefault) & "    " & FormatNumber(XXX_DS.Tables(0).Rows(i1)("tax1_RAmt").ToString.Trim * XXX_DS.Tables(0).Rows(i1)("Qty").ToString.Trim, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    XXX_StrFormat.FormatFlags = 0
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Item_Text_Left, XXX_Item_Text_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Item_Text_Top = XXX_Item_Text_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                    XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                    XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                    XXX_Item_Value_Top = XXX_Item_Value_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                End If
            End If

            ' For every company tag except the one tested here, an item sold below its original
            ' rate gets a discount line drawn at x 5.
            If (M_Company_Data.Tag.Trim <> "AFRICANA") Then
                If (Val(XXX_DS.Tables(0).Rows(i1)("Rate").ToString.Trim) <> Val(XXX_DS.Tables(0).Rows(i1)("Org_Rate").ToString.Trim)) Then

                    ' The discount percent is 1 minus Rate over Org_Rate, rounded to five places,
                    ' times 100. For example, rate 90 against an original 100 gives Disc.10% @
                    ' Rate : 100.00. An Org_Rate of 0 divides by zero in this expression.
                    XXX_Text_Value = " Disc." & Math.Round(1 - (Val(XXX_DS.Tables(0).Rows(i1)("Rate").ToString.Trim) / Val(XXX_DS.Tables(0).Rows(i1)("Org_Rate").ToString.Trim)), 5) * 100 & "%"
                    XXX_Text_Value = XXX_Text_Value & " @ Rate : " & FormatNumber(XXX_DS.Tables(0).Rows(i1)("Org_Rate").ToString.Trim, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    XXX_StrFormat.FormatFlags = 0
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 5, XXX_Item_Text_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Item_Text_Top = XXX_Item_Text_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                    XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                    XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                    XXX_Item_Value_Top = XXX_Item_Value_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                End If
            End If

            ' The configured line gap goes between items but not after the last one, so the footer
            ' rule sits directly under the final item. The gap is queried again for each row.
            If XXX_DS.Tables(0).Rows.Count <> (i1 + 1) Then
                XXX_SQL = "select TOP 1 LINE_GAP from FI_BILL_FORMAT_DESIGN"
                XXX_DS_Cont_Details = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
                If (XXX_Err_Msg.Trim = "") Then
                    ' The gap is applied only when the LINE_GAP column exists, is not null and is
                    ' above 0. Any of these failing leaves the rows packed by text height alone.
                    If (XXX_DS_Cont_Details.Tables(0).Columns.IndexOf("Line_Gap") >= 0) Then
                        If (IsDBNull(XXX_DS_Cont_Details.Tables(0)(0)("Line_Gap")) = False) Then
                            If (Val(XXX_DS_Cont_Details.Tables(0)(0)("Line_Gap").ToString) > 0) Then
                                XXX_Item_Text_Top = XXX_Item_Text_Top + Val(XXX_DS_Cont_Details.Tables(0)(0)("Line_Gap").ToString)
                                XXX_Item_Qty_Top = XXX_Item_Qty_Top + Val(XXX_DS_Cont_Details.Tables(0)(0)("Line_Gap").ToString)
                                XXX_Item_Rate_Top = XXX_Item_Rate_Top + Val(XXX_DS_Cont_Details.Tables(0)(0)("Line_Gap").ToString)
                                XXX_Item_Value_Top = XXX_Item_Value_Top + Val(XXX_DS_Cont_Details.Tables(0)(0)("Line_Gap").ToString)
                            End If
                        End If
                    End If
                End If


            End If
        Next

        ' Footer design rows supply the positions and labels for the totals area. They replace the
        ' detail rows in XXX_DS_other, so LTOL_TAX and other detail-row values are no longer
        ' readable after this point.
        XXX_SQL = "select * from FI_RECEIPT_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' order by F_TOP"

        XXX_DS_other = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)

        ' The footer starts at the lowest of the four column tops, so a column that ran longer,
        ' such as one with wrapped item text, never overlaps the totals.
        XXX_Footer_Top = XXX_Item_Text_Top
        If (XXX_Footer_Top < XXX_Item_Qty_Top) Then XXX_Footer_Top = XXX_Item_Qty_Top
        If (XXX_Footer_Top < XXX_Item_Rate_Top) Then XXX_Footer_Top = XXX_Item_Rate_Top
        If (XXX_Footer_Top < XXX_Item_Value_Top) Then XXX_Footer_Top = XXX_Item_Value_Top
        args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Footer_Top), CInt(XXX_Max_Left), CInt(XXX_Footer_Top))

        ' The footer is placed with a top argument of 0 in each M_Proc_Print_Receipt_02 call. The
        ' Y position used for drawing is XXX_Footer_Top alone.
        XXX_Footer_Top = XXX_Footer_Top + 1
        ' The gross-amount label comes back through XXX_Text_Value. For one company tag a currency
        ' suffix is appended to the label.
        M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_GROSSAMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
        If (M_Company_Data.Tag.ToUpper.Trim = "LEBANON") Then XXX_Text_Value = XXX_Text_Value & " LL"
        args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
        XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)

        M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_GROSSAMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)

        ' The gross figure is the sum of quantity times rate over all item rows. XXX_Text_Format
        ' holds the format from the design call, and FormatNumber with Rate_Decimal replaces it
        ' when that setting is above 0.
        XXX_Text_Value = Format(XXX_Total_Net_Amt, XXX_Text_Format)
        If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Value = FormatNumber(XXX_Total_Net_Amt, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
        If (M_Company_Data.Tag.ToUpper.Trim = "LEBANON") Then XXX_Text_Value = XXX_Text_Value & "LL"

        ' When the footer design asks for the amount without tax, the invoice's INV_Amount_WO_TAX
        ' replaces the computed gross. Any discount is added back so the discount line below
        ' subtracts from a pre-discount figure.
        If (XXX_DS_other.Tables(0).Rows(0)("Amt_WO_TAX_For_In_Method").ToString.Trim = "Yes") Then
            If (Val(XXX_DS.Tables(0).Rows(0)("Discount_Amount").ToString.Trim) = 0) Then
                XXX_Text_Value = FormatNumber(XXX_DS.Tables(0).Rows(0)("INV_Amount_WO_TAX").ToString.Trim, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            Else
                XXX_Text_Value = FormatNumber(XXX_DS.Tables(0).Rows(0)("INV_Amount_WO_TAX") + XXX_DS.Tables(0).Rows(0)("Discount_Amount"), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If
        End If
        args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
        XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)

        XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
        ' The discount block runs only for a non-zero invoice discount. Otherwise the net amount
        ' equals the gross computed from the items.
        If (Val(XXX_DS.Tables(0).Rows(0)("Discount_Amount").ToString.Trim) <> 0) Then

            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_DISCAMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
            XXX_Text_Value = "Discount"
            ' The label is Discount, followed by the percentage in brackets when Disc_Per is
            ' filled, for example Discount (10%). The design's label text is replaced by this
            ' fixed wording.
            If (XXX_DS.Tables(0).Rows(0)("Disc_Per").ToString.Trim <> "") Then XXX_Text_Value = XXX_Text_Value & " (" & XXX_DS.Tables(0).Rows(0)("Disc_Per").ToString.Trim & "%)"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)

            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_DISCAMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)
            ' The design format path appends a trailing minus. When Rate_Decimal is set,
            ' FormatNumber replaces the whole string, so the minus is not shown.
            XXX_Text_Value = Format(Val(XXX_DS.Tables(0).Rows(0)("Discount_Amount").ToString.Trim), XXX_Text_Format) & "-"
            If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Value = FormatNumber(Val(XXX_DS.Tables(0).Rows(0)("Discount_Amount").ToString.Trim), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Qty_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)

            If (Val(XXX_Size_Item_Text.Height.ToString.Trim) < Val(XXX_Size_Item_Qty_Text.Height.ToString.Trim)) Then XXX_Size_Item_Text = XXX_Size_Item_Qty_Text
            XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            Dim XXX_DS_Discount_Remark As New DataSet
            ' A card-payment discount remark for this invoice prints on its own line at x 5. The
            ' row advance uses the height from the discount label measured earlier.
            XXX_SQL = "select Disc_Remark from Fi_Payment_Card_Discount_Trans where Invoice_No =" & XXX_Invoice_No
            XXX_DS_Discount_Remark = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
            If (XXX_Err_Msg.Trim = "") Then
                If (XXX_DS_Discount_Remark.Tables(0).Rows.Count > 0) Then
                    If (IsDBNull(XXX_DS_Discount_Remark.Tables(0).Rows(0)(0)) = False) Then
                        If XXX_DS_Discount_Remark.Tables(0).Rows(0)(0).ToString.Trim <> "" Then
                            XXX_Text_Value = XXX_DS_Discount_Remark.Tables(0).Rows(0)(0).ToString.Trim
                            XXX_StrFormat.FormatFlags = 0
                            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Qty_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                            XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                        End If
                    End If
                End If
                XXX_DS_Discount_Remark.Dispose()
            End If

            ' The net amount is the item total less the invoice discount. For example, 100 minus a
            ' discount of 10 gives 90. VAT on exclusive pricing is added to this further down.
            XXX_Net_Amount = XXX_Total_Net_Amt - Val(XXX_DS.Tables(0).Rows(0)("Discount_Amount").ToString.Trim)
            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_NETAMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
            ' The Sub Total line is skipped for one company tag. The net amount is still carried
            ' forward to the VAT section.
            If M_Company_Data.Tag <> "PIND DA DHABA" Then
                XXX_Text_Value = "Sub Total"

                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)

                M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_NETAMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)

                XXX_Text_Format = Format(XXX_Net_Amount, XXX_Text_Format)
                If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Format = FormatNumber(XXX_Net_Amount, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)

                XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            End If

        Else
            ' Without a discount the net amount equals the item total and the sub-total line is
            ' not printed.
            XXX_Net_Amount = XXX_Total_Net_Amt
        End If


        '------------------------------------------- Vat Bifercation Print -------------------------------------------

        Dim XXX_Font_Keep As Font
        ' The first VAT line prints only when item tax 1 summed above 0. Its label is the first
        ' name from FI_TAX_NAME, and its position comes from the invoice design field calls.
        If (XXX_Total_VAT01_Amt > 0) Then
            M_Proc_Print_Invoice_02(XXX_DS_other, "TXT_VAT_VALUE_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
            ' The font is saved before the second design call and restored after it, so the label
            ' prints in the font left by the first call.
            XXX_Font_Keep = XXX_Font
            M_Proc_Print_Invoice_02(XXX_DS_other, "TXT_NETAMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
            XXX_Font = XXX_Font_Keep

            XXX_Text_Value = XXX_Tax01_Name.Trim
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)

            M_Proc_Print_Invoice_02(XXX_DS_other, "TXT_VAT_VALUE_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
            XXX_Font_Keep = XXX_Font
            M_Proc_Print_Invoice_02(XXX_DS_other, "TXT_NETAMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            XXX_Font = XXX_Font_Keep

            XXX_Text_Format = FormatNumber(XXX_Total_VAT01_Amt, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

            XXX_Size_Item_Qty_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)
            ' The row advances by the taller of the label and the amount text.
            If (XXX_Size_Item_Text.Height > XXX_Size_Item_Qty_Text.Height) Then
                XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            Else
                XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Qty_Text.Height.ToString.Trim)
            End If
            ' With exclusive tax pricing the VAT is added to the net amount. For example, net 90
            ' with VAT 4.5 prints 94.50. With inclusive pricing the net amount already contains
            ' it.
            If (XXX_DS.Tables(0).Rows(0)("Tax_Price_Mode").ToString.Trim = "Exclusive") Then XXX_Net_Amount = XXX_Net_Amount + XXX_Total_VAT01_Amt

        End If
        ' The second VAT line follows the same pattern with tax 2 and its name. An exclusive
        ' amount is added to the net amount in the same way.
        If (XXX_Total_VAT02_Amt > 0) Then
            M_Proc_Print_Invoice_02(XXX_DS_other, "TXT_NETAMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
            XXX_Text_Value = XXX_Tax02_Name
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            M_Proc_Print_Invoice_02(XXX_DS_other, "TXT_NETAMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, "")
            XXX_Text_Format = FormatNumber(XXX_Total_VAT02_Amt, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)

            args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)

            XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            If (XXX_DS.Tables(0).Rows(0)("Tax_Price_Mode").ToString.Trim = "Exclusive") Then XXX_Net_Amount = XXX_Net_Amount + XXX_Total_VAT02_Amt

        End If

        ' When any VAT line was printed, the net amount is printed again below it, so it includes
        ' exclusive VAT where it applies.
        If ((XXX_Total_VAT01_Amt > 0) Or (XXX_Total_VAT02_Amt > 0)) Then

            M_Proc_Print_Invoice_02(XXX_DS_other, "TXT_NETAMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)

            If (M_Company_Data.Tag.ToUpper.Trim = "LEBANON") Then XXX_Text_Value = XXX_Text_Value & " LL"


            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)

            M_Proc_Print_Invoice_02(XXX_DS_other, "TXT_NETAMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)

            ' The design format is applied first and FormatNumber overrides it when Rate_Decimal
            ' is set. For one company tag a currency suffix is appended afterwards.
            XXX_Text_Format = Format(XXX_Net_Amount, XXX_Text_Format)
            If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Format = FormatNumber(XXX_Net_Amount, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            If (M_Company_Data.Tag.ToUpper.Trim = "LEBANON") Then XXX_Text_Format = XXX_Text_Format & "LL"

            args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)

            XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
        End If

        '-------------------------------------End --------------------------------------
        If ((IsDBNull(XXX_DS.Tables(0).Rows(0)("Card_Tip"))) = False) Then
            If Val(XXX_DS.Tables(0).Rows(0)("Card_Tip")) > 0 Then
                XXX_Text_Value = "Tip Amount : " & FormatNumber(XXX_DS.Tables(0).Rows(0)("Card_Tip"), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            End If
        End If

        ' For one company tag the payment section has no separator line and omits card details.
        ' When the first settled payment has code 1 nothing is printed; otherwise each payment row
        ' is listed. This branch reads Rows(0) without checking, so an invoice with no settled
        ' payments fails here.
        If (M_Company_Data.Tag = "AFRICANA") Then
            XXX_SQL = "select Payment_Code"
            XXX_SQL = XXX_SQL & ",(select Name from FI_Payment_Method_Master "
            XXX_SQL = XXX_SQL & " where code=a.Payment_code) as [PaymentMethod]"
            XXX_SQL = XXX_SQL & ",FC_Amount_Tendered"
            XXX_SQL = XXX_SQL & ",Currency_Conversion"
            XXX_SQL = XXX_SQL & ",BC_Amount_Tendered"
            XXX_SQL = XXX_SQL & ",BC_AmountPaid"
            XXX_SQL = XXX_SQL & ",(select First_name from FI_USERMAST where User_ID=a.Cashier_log_ID) as [CashierName]"
            XXX_SQL = XXX_SQL + " from FI_Payment_SETTLED a"
            XXX_SQL = XXX_SQL + " where Invoice_ID=" & XXX_Invoice_No.Trim
            XXX_Data_Set_For_Norms = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)

            If (XXX_Data_Set_For_Norms.Tables(0).Rows(0)("Payment_Code") = 1) Then

            Else
                Dim XXX_Flage As Boolean = False
                XXX_Flage = M_Proc_Print_Receipt_Check_Visible_Object(XXX_DS_other, "TXT_TENDERED_AMT_TEXT", XXX_Left)
                If (XXX_Flage = True Or XXX_Flage = False) Then
                    ' Each settled payment prints its method name and tendered amount in base
                    ' currency. When the visibility check was False, the left positions come from
                    ' M_Proc_Print_Receipt_Get_Left_Position.
                    For j As Short = 0 To XXX_Data_Set_For_Norms.Tables(0).Rows.Count - 1
                        M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_TENDERED_AMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                        If (XXX_Flage = False) Then M_Proc_Print_Receipt_Get_Left_Position("TXT_TENDERED_AMT_TEXT", XXX_Left)
                        XXX_StrFormat.FormatFlags = 0
                        XXX_Text_Value = XXX_Data_Set_For_Norms.Tables(0).Rows(j)("PaymentMethod").ToString.Trim

                        ' The method name is upper-cased and any AED inside it is replaced with
                        ' CASH before printing.
                        XXX_Text_Value = XXX_Text_Value.ToUpper.Replace("AED", "CASH")
                        args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                        XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                        M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_TENDERED_AMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)
                        If (XXX_Flage = False) Then M_Proc_Print_Receipt_Get_Left_Position("TXT_TENDERED_AMT_VALUE", XXX_Left)
                        ' Amounts are drawn with the right-to-left flag, so with the default near
                        ' alignment they end at the left position instead of starting there.
                        ' Labels reset the flag to 0 before drawing.
                        XXX_StrFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
                        XXX_Text_Format = Format(XXX_Data_Set_For_Norms.Tables(0).Rows(j)("BC_Amount_Tendered"), XXX_Text_Format)
                        If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Format = FormatNumber(XXX_Data_Set_For_Norms.Tables(0).Rows(j)("BC_Amount_Tendered"), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                        args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                        XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)
                        ' Tendered amounts are summed with rounding to four places on each step,
                        ' which keeps float noise out of the change calculation.
                        XXX_Total_Tendered_Amt = Math.Round(XXX_Total_Tendered_Amt + Math.Round(XXX_Data_Set_For_Norms.Tables(0).Rows(j)("BC_Amount_Tendered"), 4), 4)
                        XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                    Next
                    ' The change is the absolute difference between total tendered and the invoice
                    ' Net_Amount. For example, 50 tendered on 47.5 gives 2.5. Because of Math.Abs,
                    ' an underpayment of 10 also prints as 10.
                    XXX_Net_Amount = Math.Round(XXX_DS.Tables(0).Rows(0)("Net_Amount"), 4)
                    XXX_Foot_Return_Amt = Math.Abs(Math.Round(XXX_Total_Tendered_Amt - XXX_Net_Amount, 4))
                    If (XXX_Foot_Return_Amt > 0) Then
                        M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RETURN_AMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                        args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                        XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                        M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RETURN_AMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)
                        XXX_Text_Format = Format(XXX_Foot_Return_Amt, XXX_Text_Format)
                        args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                        XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)
                        XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                    End If

                End If
            End If

        Else
            ' In the general branch a rule separates totals from payments, and the top moves down
            ' by one text line height in the current font.
            args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Footer_Top), CInt(XXX_Max_Left), CInt(XXX_Footer_Top))
            XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(Pens.Black.ToString, XXX_Font).Height.ToString.Trim)

            ' Same payment query as the other branch, plus the last four card digits and the
            ' approval code for the card detail line.
            XXX_SQL = "select Payment_Code"
            XXX_SQL = XXX_SQL & ",(select Name from FI_Payment_Method_Master "
            XXX_SQL = XXX_SQL & " where code=a.Payment_code) as [PaymentMethod]"
            XXX_SQL = XXX_SQL & ",FC_Amount_Tendered"
            XXX_SQL = XXX_SQL & ",Currency_Conversion"
            XXX_SQL = XXX_SQL & ",BC_Amount_Tendered"
            XXX_SQL = XXX_SQL & ",BC_AmountPaid"
            XXX_SQL = XXX_SQL & ",(select First_name from FI_USERMAST where User_ID=a.Cashier_log_ID) as [CashierName]"
            XXX_SQL = XXX_SQL & ",Last_4Digit_Card_No"
            XXX_SQL = XXX_SQL & ",Approval_Code "
            XXX_SQL = XXX_SQL + " from FI_Payment_SETTLED a"
            XXX_SQL = XXX_SQL + " where Invoice_ID=" & XXX_Invoice_No.Trim
            XXX_Data_Set_For_Norms = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)

            ' For all tags except the one tested here, a lone payment with code 1 gets a short
            ' cash layout. Any other mix of payments is listed row by row.
            If (M_Company_Data.Tag.Trim.ToUpper() <> "BERWAZ") Then
                ' The single-payment case requires exactly one settled row with code 1. AndAlso
                ' keeps Rows(0) from being read when there are no rows.
                If (XXX_Data_Set_For_Norms.Tables(0).Rows.Count = 1 AndAlso XXX_Data_Set_For_Norms.Tables(0).Rows(0)("Payment_Code") = 1) Then
                    Dim XXX_Flage As Boolean = False
                    XXX_Flage = M_Proc_Print_Receipt_Check_Visible_Object(XXX_DS_other, "TXT_TENDERED_AMT_TEXT", XXX_Left)
                    ' The cash layout prints only when the tendered-amount text field is visible
                    ' in the design.
                    If (XXX_Flage = True) Then

                        ' Tendered and change lines appear only when the foreign-currency tendered
                        ' amount differs from the invoice net amount. An exact payment prints just
                        ' the payment-mode line.
                        If (Val(XXX_DS.Tables(0).Rows(0)("Net_Amount")) <> Val(XXX_Data_Set_For_Norms.Tables(0).Rows(0)("FC_Amount_tendered"))) Then

                            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_TENDERED_AMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_TENDERED_AMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)
                            XXX_Text_Format = Format(XXX_Data_Set_For_Norms.Tables(0).Rows(0)("BC_Amount_Tendered"), XXX_Text_Format)
                            If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Format = FormatNumber(XXX_Data_Set_For_Norms.Tables(0).Rows(0)("BC_Amount_Tendered"), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)
                            XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                            XXX_Net_Amount = Math.Round(XXX_DS.Tables(0).Rows(0)("Net_Amount"), 4)
                            ' The change is Net_Amount minus BC_Amount_Tendered as an absolute
                            ' value. For example, 47.5 against 50 gives 2.5.
                            XXX_Foot_Return_Amt = Math.Abs(Math.Round((XXX_DS.Tables(0).Rows(0)("Net_Amount") - XXX_Data_Set_For_Norms.Tables(0).Rows(0)("BC_Amount_Tendered")), 4))
                            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RETURN_AMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RETURN_AMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)
                            XXX_Text_Format = Format(XXX_Foot_Return_Amt, XXX_Text_Format)
                            If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Format = FormatNumber(XXX_Foot_Return_Amt, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)
                            XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                        End If
                        ' The fixed text Payment Mode : Cash is drawn after any tendered or change
                        ' lines, with the position the design call sets for the tendered label.
                        XXX_Text_Format = "Payment Mode : Cash"
                        M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_TENDERED_AMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                        args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                        XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)
                        XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)

                    End If
                Else
                    Dim XXX_Flage As Boolean = False
                    XXX_Flage = M_Proc_Print_Receipt_Check_Visible_Object(XXX_DS_other, "TXT_TENDERED_AMT_TEXT", XXX_Left)
                    If (XXX_Flage = True Or XXX_Flage = False) Then
                        ' Each settled payment prints its method and base-currency tendered
                        ' amount, followed by an optional card detail line, while the tendered
                        ' total accumulates for the change calculation.
                        For j As Short = 0 To XXX_Data_Set_For_Norms.Tables(0).Rows.Count - 1
                            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_TENDERED_AMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                            If (XXX_Flage = False) Then M_Proc_Print_Receipt_Get_Left_Position("TXT_TENDERED_AMT_TEXT", XXX_Left)
                            XXX_StrFormat.FormatFlags = 0
                            XXX_Text_Value = XXX_Data_Set_For_Norms.Tables(0).Rows(j)("PaymentMethod").ToString.Trim

                            XXX_Text_Value = XXX_Text_Value.ToUpper.Replace("AED", "CASH")
                            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_TENDERED_AMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)
                            If (XXX_Flage = False) Then M_Proc_Print_Receipt_Get_Left_Position("TXT_TENDERED_AMT_VALUE", XXX_Left)
                            ' The amount is drawn right-to-left so it ends at its design position.
                            ' The next label resets FormatFlags to 0.
                            XXX_StrFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
                            XXX_Text_Format = Format(XXX_Data_Set_For_Norms.Tables(0).Rows(j)("BC_Amount_Tendered"), XXX_Text_Format)
                            If (Val(M_Company_Data.Rate_Decimal) > 0) Then XXX_Text_Format = FormatNumber(XXX_Data_Set_For_Norms.Tables(0).Rows(j)("BC_Amount_Tendered"), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)
                            XXX_Total_Tendered_Amt = Math.Round(XXX_Total_Tendered_Amt + Math.Round(XXX_Data_Set_For_Norms.Tables(0).Rows(j)("BC_Amount_Tendered"), 4), 4)
                            XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                            Dim XXX_Card_Details As String = ""
                            ' The card line joins the last four digits, three non-breaking spaces
                            ' and the approval code. Either part is left out when null or blank,
                            ' so a cash row prints no card line.
                            If (IsDBNull(XXX_Data_Set_For_Norms.Tables(0).Rows(j)("Last_4Digit_Card_No")) = False) Then
                                If (XXX_Data_Set_For_Norms.Tables(0).Rows(j)("Last_4Digit_Card_No").ToString.Trim <> "") Then
                                    XXX_Card_Details = "Last 4 Digit : " & XXX_Data_Set_For_Norms.Tables(0).Rows(j)("Last_4Digit_Card_No").ToString.Trim & ChrW(160) & ChrW(160) & ChrW(160)
                                End If
                            End If
                            If (IsDBNull(XXX_Data_Set_For_Norms.Tables(0).Rows(j)("Approval_Code")) = False) Then
                                If (XXX_Data_Set_For_Norms.Tables(0).Rows(j)("Approval_Code").ToString.Trim <> "") Then
                                    XXX_Card_Details = XXX_Card_Details & " ,App. Code : " + XXX_Data_Set_For_Norms.Tables(0).Rows(j)("Approval_Code").ToString.Trim
                                End If
                            End If

                            If (XXX_Card_Details.Trim <> "") Then
                                XXX_StrFormat.FormatFlags = 0
                                ' The card detail uses a 10-point bold font that is disposed after
                                ' drawing. The height for the advance is measured with XXX_Font,
                                ' so it can differ from the bold text actually drawn.
                                Using XXX_Card_Font As New Font("Arial", 10, FontStyle.Bold)
                                    args.Graphics.DrawString(XXX_Card_Details, XXX_Card_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
                                End Using
                                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Card_Details, XXX_Font)
                                XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                            End If
                        Next
                        XXX_Net_Amount = Math.Round(XXX_DS.Tables(0).Rows(0)("Net_Amount"), 4)

                        ' A card tip is added to the net amount before the change is worked out,
                        ' so a tip paid by card does not show as change. For example, net 100, tip
                        ' 5 and 110 tendered give 5.
                        If Not IsDBNull(XXX_DS.Tables(0).Rows(0)("Card_Tip")) Then
                            XXX_Net_Amount = XXX_Net_Amount + (Val(XXX_DS.Tables(0).Rows(0)("Card_Tip").ToString.Trim))
                        End If

                        ' Change is printed only when the absolute difference after four-place
                        ' rounding is above 0. An exact payment prints no change line.
                        XXX_Foot_Return_Amt = Math.Abs(Math.Round(XXX_Total_Tendered_Amt - XXX_Net_Amount, 4))

                        If (XXX_Foot_Return_Amt > 0) Then
                            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RETURN_AMT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                            M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RETURN_AMT_VALUE", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Format)
                            XXX_Text_Format = Format(XXX_Foot_Return_Amt, XXX_Text_Format)
                            args.Graphics.DrawString(XXX_Text_Format, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)
                            XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                        End If
                    End If

                End If
            End If

            ' The cashier's first name comes from the first settled payment row. When the second
            ' language is Arabic, the label has an Arabic part added.
            If (M_Company_Data.CashierName_In_ReceiptP = "Yes" AndAlso XXX_Data_Set_For_Norms.Tables(0).Rows.Count > 0) Then
                M_Proc_Print_Receipt_02(XXX_DS_other, "TXT_RETURN_AMT_TEXT", XXX_Font, 0, 0, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)

                If (M_Company_Data.Second_Language = "Arabic") Then
                    XXX_Text_Format = "Cashier/اسم أمين الصندوق : " & XXX_Data_Set_For_Norms.Tables(0).Rows(0)("CashierName").ToString.Trim
                Else
                    XXX_Text_Format = "Cashier : " & XXX_Data_Set_For_Norms.Tables(0).Rows(0)("CashierName").ToString.Trim
                End If
                Using XXX_Cashier_Font As New Font("Arial", 10, FontStyle.Bold)
                    ' Drawn at x 0 with a Nothing StringFormat, so the right-to-left flag left
                    ' from the amount lines has no effect on this line.
                    args.Graphics.DrawString(XXX_Text_Format, XXX_Cashier_Font, XXX_BoshBrush, 0, XXX_Footer_Top, Nothing)
                End Using
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Format, XXX_Font)
                XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
            End If

        End If

        ' M_Make_New_Booking turns True only when a booking-specific address is found. The five
        ' address lines printed further down then come from that address instead of the caller
        ' master record.
        Dim M_Make_New_Booking As Boolean = False
        ' The invoice's Ref_No selects an additional-address record, and its Add_Record_ID
        ' together with CustomerID selects the address lines. Both values are joined into the SQL
        ' text directly.
        XXX_SQL = "select Add_Record_ID from FI_Additional_Cust_Add where ref_no=" & XXX_DS.Tables(0).Rows(0)("Ref_No")
        XXX_DS_Norms = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)

        If Not (XXX_DS_Norms Is Nothing) Then
            If XXX_DS_Norms.Tables(0).Rows.Count > 0 Then
                ' The lookup needs both the caller and the record ID, so an address stored for a
                ' different caller is not picked up.
                XXX_SQL = "select Addl1,Addl2,Addl3,Addl4,Addl5 from FI_Caller_Master_Additional_Add where CallerIDNumber=" & XXX_DS.Tables(0).Rows(0)("CustomerID") & " and RecordID=" & XXX_DS_Norms.Tables(0).Rows(0)("Add_Record_ID").ToString.Trim
                XXX_DS_Norms = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
                If Not (XXX_DS_Norms Is Nothing) Then

                    If XXX_DS_Norms.Tables(0).Rows.Count > 0 Then

                        ' Set only when the additional-address row exists. If the first lookup
                        ' finds nothing, the caller master address is printed.
                        M_Make_New_Booking = True

                        XXX_Add_line_1 = XXX_DS_Norms.Tables(0).Rows(0)("Addl1").ToString.Trim
                        XXX_Add_line_2 = XXX_DS_Norms.Tables(0).Rows(0)("Addl2").ToString.Trim
                        XXX_Add_line_3 = XXX_DS_Norms.Tables(0).Rows(0)("Addl3").ToString.Trim
                        XXX_Add_line_4 = XXX_DS_Norms.Tables(0).Rows(0)("Addl4").ToString.Trim
                        XXX_Add_line_5 = XXX_DS_Norms.Tables(0).Rows(0)("Addl5").ToString.Trim

                    End If
                End If
            End If

        End If

        ' The customer block prints only when FI_Caller_Master has a row for the invoice's
        ' CustomerID. Otherwise only the driver name, if any, is printed.
        Dim XXX_DS_Cont_Detail As New DataSet

        XXX_SQL = "select * from FI_Caller_Master where CallerIDNumber=" & XXX_DS.Tables(0).Rows(0)("CustomerID")
        XXX_DS_Cont_Detail = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)

        If (XXX_Err_Msg.Trim = "") Then

            ' The section starts with left-to-right text, a 9-point bold font and a rule, then a
            ' blank line, the driver name, a Customer Details heading, name, TRN, contact number
            ' and address lines, each at x 2.
            If (XXX_DS_Cont_Detail.Tables(0).Rows.Count > 0) Then
                XXX_StrFormat.FormatFlags = 0
                XXX_Font = New Font("Arial", 9, FontStyle.Bold)
                args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Footer_Top), CInt(XXX_Max_Left), CInt(XXX_Footer_Top))
                ' The gap after the rule is measured on the text left from the previous section,
                ' so its height depends on that text and the new font.
                XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                XXX_Text_Value = " "
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

                If (XXX_DS.Tables(0).Rows(0)("Driver_Name").ToString.Trim <> "") Then
                    XXX_Text_Value = "Driver Nm : " + XXX_DS.Tables(0).Rows(0)("Driver_Name").ToString.Trim
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

                XXX_Text_Value = "Customer Details"

                If XXX_Text_Value.Trim <> "" Then
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

                ' The name is FName, MName and LName joined by spaces, with blank parts left out.
                ' A record with all three blank prints no name line.
                Dim XXX_Client_Name As String = ""
                Dim XXX_Name_Font As Font = New Font("Arial", 9, FontStyle.Bold)
                If (XXX_DS_Cont_Detail.Tables(0).Rows(0)("FName").ToString.Trim <> "") Then XXX_Client_Name = XXX_DS_Cont_Detail.Tables(0).Rows(0)("FName").ToString.Trim
                If (XXX_DS_Cont_Detail.Tables(0).Rows(0)("MName").ToString.Trim <> "") Then XXX_Client_Name = XXX_Client_Name & " " & XXX_DS_Cont_Detail.Tables(0).Rows(0)("MName").ToString.Trim
                If (XXX_DS_Cont_Detail.Tables(0).Rows(0)("LName").ToString.Trim <> "") Then XXX_Client_Name = XXX_Client_Name & " " & XXX_DS_Cont_Detail.Tables(0).Rows(0)("LName").ToString.Trim
                If (XXX_Client_Name.Trim <> "") Then
                    XXX_Text_Value = "Name : " & XXX_Client_Name
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Name_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Name_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

                XXX_Text_Value = XXX_DS_Cont_Detail.Tables(0).Rows(0)("TRN").ToString.Trim
                If (XXX_Text_Value.Trim <> "") Then
                    XXX_Text_Value = "TRN : " & XXX_Text_Value
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

                XXX_Text_Value = XXX_DS_Cont_Detail.Tables(0).Rows(0)("CallerID").ToString.Trim
                If (XXX_Text_Value.Trim <> "") Then
                    XXX_Text_Value = "Contact No: " & XXX_Text_Value
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

                ' Each address line takes the caller master value unless a booking address was
                ' found. Its label comes from the first FI_Ptmast_Field_Caption row whose F_Text
                ' matches and has a non-empty F_Value; without one the bare address is printed.
                XXX_Text_Value = XXX_DS_Cont_Detail.Tables(0).Rows(0)("Addl1").ToString.Trim
                If (M_Make_New_Booking = True) Then XXX_Text_Value = XXX_Add_line_1
                If (XXX_Text_Value.Trim <> "") Then
                    ' The caption search stops at the first match with a value. A matching row
                    ' with an empty F_Value is passed over and the search continues.
                    For j As Short = 0 To XXX_DS_Fields_Caption.Tables(0).Rows.Count - 1
                        If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Text").ToString.Trim = "Address Line1") Then
                            If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim <> "") Then
                                XXX_Text_Value = XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim & " : " & XXX_Text_Value
                                Exit For
                            End If
                        End If
                    Next
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

                XXX_Text_Value = XXX_DS_Cont_Detail.Tables(0).Rows(0)("Addl2").ToString.Trim
                If (M_Make_New_Booking = True) Then XXX_Text_Value = XXX_Add_line_2
                If (XXX_Text_Value.Trim <> "") Then
                    For j As Short = 0 To XXX_DS_Fields_Caption.Tables(0).Rows.Count - 1
                        If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Text").ToString.Trim = "Address Line2") Then
                            If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim <> "") Then
                                XXX_Text_Value = XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim & " : " & XXX_Text_Value
                                Exit For
                            End If
                        End If
                    Next
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

                XXX_Text_Value = XXX_DS_Cont_Detail.Tables(0).Rows(0)("Addl3").ToString.Trim
                If (M_Make_New_Booking = True) Then XXX_Text_Value = XXX_Add_line_3
                If (XXX_Text_Value.Trim <> "") Then
                    For j As Short = 0 To XXX_DS_Fields_Caption.Tables(0).Rows.Count - 1
                        If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Text").ToString.Trim = "Address Line3") Then
                            If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim <> "") Then
                                XXX_Text_Value = XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim & " : " & XXX_Text_Value
                                Exit For
                            End If
                        End If
                    Next
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

                XXX_Text_Value = XXX_DS_Cont_Detail.Tables(0).Rows(0)("Addl4").ToString.Trim
                If (M_Make_New_Booking = True) Then XXX_Text_Value = XXX_Add_line_4
                If (XXX_Text_Value.Trim <> "") Then
                    For j As Short = 0 To XXX_DS_Fields_Caption.Tables(0).Rows.Count - 1
                        If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Text").ToString.Trim = "Address Line4") Then
                            If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim <> "") Then
                                XXX_Text_Value = XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim & " : " & XXX_Text_Value
                                Exit For
                            End If
                        End If
                    Next
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

                XXX_Text_Value = XXX_DS_Cont_Detail.Tables(0).Rows(0)("Addl5").ToString.Trim
                If (M_Make_New_Booking = True) Then XXX_Text_Value = XXX_Add_line_5
                If (XXX_Text_Value.Trim <> "") Then
                    For j As Short = 0 To XXX_DS_Fields_Caption.Tables(0).Rows.Count - 1
                        If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Text").ToString.Trim = "Address Line5") Then
                            If (XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim <> "") Then
                                XXX_Text_Value = XXX_DS_Fields_Caption.Tables(0).Rows(j)("F_Value").ToString.Trim & " : " & XXX_Text_Value
                                Exit For
                            End If
                        End If
                    Next
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 2, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                End If

            Else
                ' With no customer record, only a driver name gets printed, under a rule and a
                ' blank line, at the design left position rather than x 2.
                If (XXX_DS.Tables(0).Rows(0)("Driver_Name").ToString.Trim <> "") Then

                    args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Footer_Top), CInt(XXX_Max_Left), CInt(XXX_Footer_Top))
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                    XXX_Text_Value = " "
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

                    XXX_Text_Value = "Driver Nm : " + XXX_DS.Tables(0).Rows(0)("Driver_Name").ToString.Trim
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                    XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

                End If
            End If

        End If

        ' For one company tag the tax breakup is skipped entirely. For the rest it follows the
        ' bill design settings.
        If (M_Company_Data.Tag = "AFRICANA") Then


        Else

            ' Checks that the bill design rows can be read. On error the user is told to save the
            ' bill design, the temporary table is dropped and nothing further is drawn.
            XXX_SQL = "SELECT * FROM  FI_BILL_FORMAT_DESIGN WHERE F_NAME IN ('F_NAME','TXT_TAX_PER_TEXT','TXT_TAXBLE_TEXT','TXT_TAX_AMOUNT_TEXT'," & _
                      "'TXT_TOTALAFTAX_TEXT','TXT_TAX_AMOUNT_AMOUNT','TXT_TOTALAFTAX_AMOUNT','TXT_TAXBLE_AMOUNT','TXT_TAX_PER_RATE')"
            XXX_DS_Taxes = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
            If (XXX_Err_Msg.Trim <> "") Then
                MsgBox("Please open Bill Design and Save......!", MsgBoxStyle.Information, M_MsgBox_Title)
                XXX_SQL = "drop table " & XXX_Temp_Recp_File_Name
                ExecuteSQL(XXX_SQL, XXX_Err_Msg)
                Exit Sub
            End If

            Dim XXX_TAx_DS As New DataSet

            ' The breakup is printed only for Inclusive or Exclusive tax pricing. Any other
            ' Tax_Price_Mode skips it.
            If (XXX_DS.Tables(0).Rows(0)("Tax_Price_Mode").ToString.Trim = "Inclusive" Or XXX_DS.Tables(0).Rows(0)("Tax_Price_Mode").ToString.Trim = "Exclusive") Then

                ''----------------------  Write For Tax breakup
                XXX_Font = New Font("Arial", 9, FontStyle.Regular)
                ' All breakup text is drawn right-to-left, so numbers end at their column X. The
                ' column positions default to 50, 150 and 250 when the design call leaves them at
                ' 0.
                XXX_StrFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
                ' Create_DataSet_FOR_TAX_BreakUp returns one row per tax slab for the invoice,
                ' with TAX1PER, TAX2PER, TaxableAmt, Tax01Amount, Tax02Amount and TotalAmount.
                XXX_TAx_DS = Create_DataSet_FOR_TAX_BreakUp(XXX_Invoice_No, False)
                XXX_SQL = "SELECT * FROM  FI_BILL_FORMAT_DESIGN WHERE F_NAME IN ('F_NAME','TXT_TAX_PER_TEXT','TXT_TAXBLE_TEXT','TXT_TAX_AMOUNT_TEXT'," & _
                      "'TXT_TOTALAFTAX_TEXT','TXT_TAX_AMOUNT_AMOUNT','TXT_TOTALAFTAX_AMOUNT','TXT_TAXBLE_AMOUNT','TXT_TAX_PER_RATE')"
                XXX_DS_for_FS_Vat = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
                If XXX_DS_for_FS_Vat.Tables(0).Rows.Count > 0 Then
                    ' The TAX_BreakUp_Requred flag on the first bill design row must be Yes, and
                    ' the breakup must have rows, before anything is drawn.
                    If XXX_DS_for_FS_Vat.Tables(0).Rows(0)("TAX_BreakUp_Requred").ToString.Trim = "Yes" Then
                        If XXX_TAx_DS.Tables(0).Rows.Count > 0 Then
                            XXX_Footer_Top = XXX_Footer_Top + 10
                            args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Footer_Top), CInt(XXX_Left + XXX_Max_Left), CInt(XXX_Footer_Top))
                            XXX_Footer_Top = XXX_Footer_Top + 1
                            ' Heading positions are worked out here. When the design supplies no
                            ' caption, fixed texts and default X positions are used: TAX(%) at 50,
                            ' the taxable caption at 150 and the tax caption at 250.
                            Dim XXX_Left_50_Per As Short = 50
                            Dim XXX_Left_100_Per As Short
                            Dim XXX_Left_150_Per As Short
                            XXX_Left = 0 : XXX_Text_Value = ""
                            M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TAX_PER_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)

                            ' An empty XXX_Text_Value after the design call means the field has no
                            ' design caption. The single-line If then sets both the default left
                            ' and the default text.
                            If (XXX_Text_Value = "") Then XXX_Left = XXX_Left_50_Per : XXX_Text_Value = "TAX(%)"
                            XXX_Left_50_Per = Val((args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)).Width.ToString)
                            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                            XXX_Left_50_Per = Val((args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)).Width.ToString)

                            XXX_Left_100_Per = XXX_Left_50_Per + 50
                            XXX_Left_100_Per = 150

                            XXX_Text_Value = ""
                            M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TAXBLE_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                            If (XXX_Text_Value = "") Then XXX_Left = XXX_Left_100_Per : XXX_Text_Value = ".Taxable Amt"
                            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                            XXX_Left_100_Per = Val((args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)).Width.ToString)
                            XXX_Left_150_Per = XXX_Left_100_Per + 50
                            XXX_Left_150_Per = 250
                            XXX_Text_Value = ""
                            M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TAX_AMOUNT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                            If (XXX_Text_Value = "") Then XXX_Left = XXX_Left_150_Per : XXX_Text_Value = ".Tax Amt"
                            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

                            XXX_Text_Value = ""
                            M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TOTALAFTAX_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                            ' The net-amount heading is drawn only when the design supplies it.
                            ' Otherwise its text is set but not drawn, and it is used only to
                            ' measure the heading row height.
                            If (XXX_Text_Value <> "") Then
                                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                            Else
                                XXX_Text_Value = "Net Amt."
                            End If
                            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                            XXX_Left_150_Per = Val((args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)).Width.ToString)
                            XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                            args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Footer_Top), CInt(XXX_Left + XXX_Max_Left), CInt(XXX_Footer_Top))
                            XXX_Footer_Top = XXX_Footer_Top + 5

                            ' Column defaults are reset after the headings, so the widths measured
                            ' for the headings do not shift the data columns.
                            XXX_Left_50_Per = 50
                            XXX_Left_100_Per = 150
                            XXX_Left_150_Per = 250
                            Dim XXX_Total_Tax_Amount As Double = 0
                            ' Each slab prints a tax-1 row, and a second row for tax 2 when
                            ' TAX2PER is above 0. Both rows share TaxableAmt and TotalAmount from
                            ' the same slab.
                            For X_Year As Short = 0 To XXX_TAx_DS.Tables(0).Rows.Count - 1
                                XXX_Left = 0
                                M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TAX_PER_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                                XXX_Text_Value = XXX_TAx_DS.Tables(0).Rows(X_Year)("TAX1PER").ToString.Trim
                                XXX_Text_Value = FormatNumber(XXX_Text_Value, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                ' Rates are shown to two places. When the tax country is INDIA,
                                ' the tax name is appended in brackets, for example 9.00 followed
                                ' by the first tax name.
                                If (M_Company_Data.TAX_Country.Trim = "INDIA") Then XXX_Text_Value = XXX_Text_Value + "(" + XXX_Tax01_Name + ")"
                                If (XXX_Left = 0) Then XXX_Left = XXX_Left_50_Per
                                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

                                XXX_Left = 0
                                M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TAXBLE_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                                XXX_Text_Value = XXX_TAx_DS.Tables(0).Rows(X_Year)("TaxableAmt").ToString.Trim
                                XXX_Text_Value = FormatNumber(XXX_Text_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                If (XXX_Left = 0) Then XXX_Left = XXX_Left_100_Per
                                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

                                XXX_Left = 0
                                M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TAX_AMOUNT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                                XXX_Text_Value = XXX_TAx_DS.Tables(0).Rows(X_Year)("Tax01Amount").ToString.Trim
                                XXX_Text_Value = FormatNumber(XXX_Text_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                If (XXX_Left = 0) Then XXX_Left = XXX_Left_150_Per
                                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

                                XXX_Left = 0
                                M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TOTALAFTAX_AMOUNT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                                ' The total column is printed and summed only when the design call
                                ' gave TXT_TOTALAFTAX_AMOUNT a position. A left of 0 hides the
                                ' column.
                                If (XXX_Left <> 0) Then
                                    XXX_Total_Tax_Amount = XXX_Total_Tax_Amount + CDbl(XXX_TAx_DS.Tables(0).Rows(X_Year)("TotalAmount").ToString.Trim)
                                    XXX_Text_Value = XXX_TAx_DS.Tables(0).Rows(X_Year)("TotalAmount").ToString.Trim
                                    XXX_Text_Value = FormatNumber(XXX_Text_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                                End If
                                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                                XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                                ' A second tax row is printed for the same slab only when it
                                ' carries a positive second rate, using the tax-2 name and
                                ' Tax02Amount.
                                If (Val(XXX_TAx_DS.Tables(0).Rows(X_Year)("TAX2PER").ToString.Trim) > 0) Then
                                    XXX_Left = 0
                                    M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TAX_PER_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                                    XXX_Text_Value = XXX_TAx_DS.Tables(0).Rows(X_Year)("TAX2PER").ToString.Trim
                                    XXX_Text_Value = FormatNumber(XXX_Text_Value, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                    If (M_Company_Data.TAX_Country.Trim = "INDIA") Then XXX_Text_Value = XXX_Text_Value + "(" + XXX_Tax02_Name + ")"
                                    If (XXX_Left = 0) Then XXX_Left = XXX_Left_50_Per
                                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

                                    XXX_Left = 0
                                    M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TAXBLE_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                                    XXX_Text_Value = XXX_TAx_DS.Tables(0).Rows(X_Year)("TaxableAmt").ToString.Trim
                                    XXX_Text_Value = FormatNumber(XXX_Text_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                    If (XXX_Left = 0) Then XXX_Left = XXX_Left_100_Per
                                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

                                    XXX_Left = 0
                                    M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TAX_AMOUNT_TEXT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                                    XXX_Text_Value = XXX_TAx_DS.Tables(0).Rows(X_Year)("Tax02Amount").ToString.Trim
                                    XXX_Text_Value = FormatNumber(XXX_Text_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                    If (XXX_Left = 0) Then XXX_Left = XXX_Left_150_Per
                                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)

                                    XXX_Left = 0
                                    M_Proc_Print_Invoice_02(XXX_DS_for_FS_Vat, "TXT_TOTALAFTAX_AMOUNT", XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
                                    If (XXX_Left <> 0) Then
                                        XXX_Total_Tax_Amount = XXX_Total_Tax_Amount + CDbl(XXX_TAx_DS.Tables(0).Rows(X_Year)("TotalAmount").ToString.Trim)
                                        XXX_Text_Value = XXX_TAx_DS.Tables(0).Rows(X_Year)("TotalAmount").ToString.Trim
                                        XXX_Text_Value = FormatNumber(XXX_Text_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                        args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                                    End If
                                    XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                                    XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
                                End If
                            Next
                            ' A closing rule under the breakup, with its right end offset by the
                            ' last column's left position.
                            args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Footer_Top), CInt(XXX_Left + XXX_Max_Left), CInt(XXX_Footer_Top))
                            XXX_Footer_Top = XXX_Footer_Top + 5
                        End If
                    End If
                End If
            End If
            XXX_TAx_DS.Dispose()
            XXX_TAx_DS = Nothing
        End If

        ' Footer text lines are design rows whose names contain Txt_Footer_Line, printed in F_TOP
        ' order after all computed sections.
        XXX_SQL = "select * from FI_RECEIPT_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' and F_NAME LIKE '%Txt_Footer_Line%' order by F_TOP"

        XXX_DS_other = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)

        ' Each footer line moves the top by its measured height, including lines that draw
        ' nothing, so an empty design text still leaves a gap.
        For j As Short = 0 To XXX_DS_other.Tables(0).Rows.Count - 1
            M_Proc_Print_Receipt_02(XXX_DS_other, XXX_DS_other.Tables(0).Rows(j)("F_NAME").ToString.Trim, XXX_Font, 0, XXX_Left, XXX_BoshBrush, XXX_StrFormat, XXX_Text_Value)
            If (XXX_Text_Value.Trim <> "") Then
                ' A footer text of exactly LINE draws a rule instead of text. The height of the
                ' word is still added as spacing.
                If (XXX_Text_Value.Trim = "LINE") Then
                    args.Graphics.DrawLine(Pens.Black, 0, CInt(XXX_Footer_Top), CInt(XXX_Max_Left), CInt(XXX_Footer_Top))
                    XXX_Caption_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                Else
                    args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Left, XXX_Footer_Top, XXX_StrFormat)
                End If
            End If
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Footer_Top = XXX_Footer_Top + Val(XXX_Size_Item_Text.Height.ToString.Trim)
        Next

        ' Barcode defaults: x 10 and an overlap of 7.5 per repeated draw. The Txt_Invoice_Bar_Code
        ' design row overrides both, with F_TOP used as the overlap, not as a page position.
        Dim XXX_X_Code_Barcode As Short = 10
        Dim XXX_Y_Code_Barcode As Double = 7.5
        Dim XXX_DS_Code_Image As New DataSet
        Dim XXX_AllowToShow As Boolean = False
        XXX_SQL = "SELECT * FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='Txt_Invoice_Bar_Code'"
        XXX_DS_Code_Image = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
        ' Visibility needs F_VISIBLE to read exactly True. A missing row leaves the barcode
        ' hidden.
        If XXX_DS_Code_Image.Tables(0).Rows.Count > 0 Then
            If XXX_DS_Code_Image.Tables(0).Rows(0)("F_VISIBLE").ToString.Trim = "True" Then
                XXX_AllowToShow = True
            Else
                XXX_AllowToShow = False
            End If
            XXX_X_Code_Barcode = Val(XXX_DS_Code_Image.Tables(0).Rows(0)("F_LEFT").ToString.Trim)
            XXX_Y_Code_Barcode = Val(XXX_DS_Code_Image.Tables(0).Rows(0)("F_TOP").ToString.Trim)
        End If
        If (XXX_AllowToShow = True) Then
            ' Installed font families are searched by name, and the barcode is drawn only when the
            ' barcode font is installed. Without it nothing is drawn and the top does not move.
            Dim Z As New Drawing.Text.InstalledFontCollection()
            Dim XFonts As Drawing.FontFamily() = Z.Families
            Dim FF As Drawing.FontFamily
            For Each FF In XFonts
                Dim Size_Bar_Code As New SizeF
                If (FF.Name.Trim = "Bar Code 39 c") Then
                    ' The reference number is wrapped in asterisks, the start and stop character
                    ' that Code 39 barcode fonts expect.
                    XXX_Text_Format = "*" + XXX_DS.Tables(0).Rows(0)("ref_no_with_ps").ToString.Trim + "*"
                    Dim XXX_BARCODE_FONT As Font = New Font("Bar Code 39 c", 14, FontStyle.Regular)
                    ' The barcode string is drawn three times, each step moving down by its height
                    ' minus the overlap, so the copies merge into taller bars. For example, a
                    ' height of 22 and an overlap of 7.5 step by 14.5, and after the extra 7.5
                    ' below the total advance is 51.
                    For d As Short = 1 To 3
                        args.Graphics.DrawString(XXX_Text_Format, XXX_BARCODE_FONT, XXX_BoshBrush, XXX_X_Code_Barcode, XXX_Footer_Top, Nothing)
                        Size_Bar_Code = args.Graphics.MeasureString(XXX_Text_Format, XXX_BARCODE_FONT)
                        XXX_Footer_Top = XXX_Footer_Top + Val(Size_Bar_Code.Height.ToString.Trim) - XXX_Y_Code_Barcode
                    Next
                    XXX_Footer_Top = XXX_Footer_Top + XXX_Y_Code_Barcode
                    XXX_Text_Format = XXX_DS.Tables(0).Rows(0)("ref_no_with_ps").ToString.Trim
                    Dim XXX_Width_Of_Bar As Short
                    Dim XXX_Width_Of_Bar_Crude As Short
                    XXX_Width_Of_Bar = Size_Bar_Code.Width
                    Size_Bar_Code = args.Graphics.MeasureString(XXX_Text_Format, New Font("Arial", 10, FontStyle.Bold))
                    XXX_Width_Of_Bar_Crude = Size_Bar_Code.Width
                    ' The readable reference is centred under the bars when the barcode is wider.
                    ' For example, bars 200 wide and text 80 wide move the text 60 to the right.
                    If (XXX_Width_Of_Bar > XXX_Width_Of_Bar_Crude) Then
                        XXX_X_Code_Barcode = ((XXX_Width_Of_Bar - XXX_Width_Of_Bar_Crude) / 2) + XXX_X_Code_Barcode
                    End If
                    args.Graphics.DrawString(XXX_Text_Format, New Font("Arial", 10, FontStyle.Bold), XXX_BoshBrush, XXX_X_Code_Barcode, XXX_Footer_Top, Nothing)
                    Size_Bar_Code = args.Graphics.MeasureString(XXX_Text_Format, XXX_BARCODE_FONT)
                    XXX_Footer_Top = XXX_Footer_Top + Val(Size_Bar_Code.Height.ToString.Trim)
                    Exit For
                End If
            Next
        End If
        XXX_DS_Code_Image.Dispose()

        ' For one company tag the discount reason from the settled invoice header prints at x 5.
        If (M_Company_Data.Tag = "DISC_WAITER_PRINTING") Then


            XXX_SQL = "select Disc_Remark_H from fi_giishead_settled where REF_NO=" & XXX_DS.Tables(0).Rows(0)("ref_no").ToString.Trim
            XXX_DS_KOT_No = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
            If (XXX_DS_KOT_No.Tables(0).Rows.Count > 0) Then
                If (IsDBNull(XXX_DS_KOT_No.Tables(0).Rows(0)(0)) = False) Then
                    If XXX_DS_KOT_No.Tables(0).Rows(0)(0).ToString.Trim <> "" Then
                        XXX_Text_Value = "Disc. reason : " & XXX_DS_KOT_No.Tables(0).Rows(0)(0).ToString.Trim
                        args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
                        XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                        XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
                    End If
                End If
            End If
        End If


        ' The KOT number line depends on the KOT_No_Required flag in the first receipt design row.
        XXX_SQL = "select top 1 KOT_No_Required from  FI_RECEIPT_FORMAT_DESIGN "
        XXX_DS_KOT_No = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)

        If (XXX_DS_KOT_No Is Nothing) Then
        Else
            If (XXX_DS_KOT_No.Tables(0).Rows.Count > 0) Then
                If (XXX_DS_KOT_No.Tables(0).Rows(0)(0).ToString.Trim = "Yes") Then
                    ' Get_KOT_No_Against_Bill returns the KOT numbers for the invoice as text. An
                    ' empty result prints nothing.
                    Dim XXX_KOT_No As String = Get_KOT_No_Against_Bill(XXX_Invoice_No, False)
                    Dim XXX_Len_Of_KOT As Short = 0

                    If (XXX_KOT_No <> "") Then
                        XXX_KOT_No = "KOT No " & XXX_KOT_No
                        XXX_Font = New Font("Arial", 9, FontStyle.Regular)
                        args.Graphics.DrawString(XXX_KOT_No, XXX_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
                        XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_KOT_No, XXX_Font).Height.ToString.Trim)
                    End If

                End If
            End If
        End If


        ' For one company tag a fixed tip guide is printed. The first two messages go above a
        ' three-row table, and the remaining messages go below it.
        If (M_Company_Data.Tag = "INVOICEFORMAT") Then
            XXX_Font = New Font("Arial", 8.5, FontStyle.Regular)
            Dim List_Of_String As New ArrayList
            List_Of_String.Add("This Tip Guide Is Provided")
            List_Of_String.Add("For your Convenience")
            List_Of_String.Add("All Prices are in AED")
            List_Of_String.Add("Service Charge Is Not Included")
            List_Of_String.Add("Thank you For Dining With Us")
            List_Of_String.Add("We are Looking Forward To")
            List_Of_String.Add("Seeing You Again")
            List_Of_String.Add("contact@venue.example")

            ' Fixed X positions for the tip table: percent at 5, a bar at 60, the amount at 68, a
            ' bar at 120 and the description at 130.
            Dim XXX_Location_1 As Short = 5
            Dim XXX_Location_2 As Short = 60
            Dim XXX_Location_3 As Short = 68
            Dim XXX_Location_4 As Short = 120
            Dim XXX_Location_5 As Short = 130

            XXX_Text_Value = "" & ChrW(160)
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

            ' Items 0 and 1 of the message list print before the table, and the loop at the end
            ' prints items 2 onward.
            For i As Short = 0 To 1
                XXX_Text_Value = List_Of_String.Item(i).ToString

                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
            Next

            XXX_Text_Value = "" & ChrW(160)
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

            XXX_Text_Value = "5%"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_1, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = "|"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_2, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            ' Each tip amount is Net_Amount times the percentage, to two places. For example, a
            ' net of 200 gives 10.00, 15.00 and 20.00 for 5, 7.5 and 10 percent.
            XXX_Text_Value = FormatNumber(XXX_DS.Tables(0).Rows(0)("Net_Amount") * 0.05, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_3, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)

            XXX_Text_Value = "|"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_4, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = "Great Service"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_5, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

            XXX_Text_Value = "7.5%"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_1, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = "|"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_2, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = FormatNumber(XXX_DS.Tables(0).Rows(0)("Net_Amount") * 0.075, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_3, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = "|"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_4, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = "Fantastic Service"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_5, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

            XXX_Text_Value = "10%"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_1, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = "|"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_2, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = FormatNumber(XXX_DS.Tables(0).Rows(0)("Net_Amount") * 0.1, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_3, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = "|"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_4, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Text_Value = "Phenomenal Service"
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, XXX_Location_5, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

            XXX_Text_Value = "" & ChrW(160)
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

            ' Prints the rest of the message list after the tip table, each line at x 5.
            For i2 As Short = 2 To List_Of_String.Count - 1
                XXX_Text_Value = List_Of_String.Item(i2).ToString
                args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
                XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
                XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)
            Next
            XXX_Text_Value = "" & ChrW(160)
            args.Graphics.DrawString(XXX_Text_Value, XXX_Font, XXX_BoshBrush, 5, XXX_Footer_Top, XXX_StrFormat)
            XXX_Size_Item_Text = args.Graphics.MeasureString(XXX_Text_Value, XXX_Font)
            XXX_Footer_Top = XXX_Footer_Top + Val(args.Graphics.MeasureString(XXX_Text_Value, XXX_Font).Height.ToString.Trim)

        End If


        Dim XXX_Img_Printing_Position As String = ""

        '------------------------------ Footer Logo -------------------------------------------------------

        If (System.IO.File.Exists(My.Application.Info.DirectoryPath + "\logoFooter.jpg") = True) Then


            ' The footer logo uses the first row of FI_Logo_Footer_Picture_Printing for position
            ' and size. When the table has no row, the values left from the header logo are
            ' reused.
            XXX_SQL = "select * from FI_Logo_Footer_Picture_Printing"
            XXX_DS_Cont_Details = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
            If (XXX_Err_Msg.Trim = "") Then
                If (XXX_DS_Cont_Details.Tables(0).Rows.Count > 0) Then
                    X_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_X").ToString)
                    Y_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_Y").ToString)
                    W_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_WIDTH").ToString)
                    H_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_HEIGHT").ToString)
                End If
            End If
            Dim XX_Path_Str As String = My.Application.Info.DirectoryPath + "/logoFooter.jpg"
            Dim XX_Picture_Part As Image = Image.FromFile(XX_Path_Str)
            ' The footer logo is drawn at the current top plus its Y offset, but the top is not
            ' moved afterwards, so the paid image that follows starts at the same height.
            args.Graphics.DrawImage(XX_Picture_Part, X_Logo, CInt(XXX_Footer_Top) + Y_Logo, W_Logo, H_Logo)
            XX_Picture_Part.Dispose()

        Else
            X_Logo = 0 : Y_Logo = 0 : H_Logo = 0 : W_Logo = 0
        End If

        ' When both paid.jpg and paid.jpeg exist, paid.jpeg is used because it is checked second.
        XXX_Img_Printing_Position = ""

        If (System.IO.File.Exists(My.Application.Info.DirectoryPath + "\paid.jpg") = True) Then XXX_Img_Printing_Position = My.Application.Info.DirectoryPath + "\paid.jpg"
        If (System.IO.File.Exists(My.Application.Info.DirectoryPath + "\paid.jpeg") = True) Then XXX_Img_Printing_Position = My.Application.Info.DirectoryPath + "\paid.jpeg"

        If (XXX_Img_Printing_Position <> "") Then
            XXX_SQL = "select * from FI_Logo_Footer_Picture_Printing"
            XXX_DS_Cont_Details = GetDataSet(XXX_SQL, XXX_Err_Msg, "", True)
            If (XXX_Err_Msg.Trim = "") Then
                If (XXX_DS_Cont_Details.Tables(0).Rows.Count > 0) Then
                    X_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_X").ToString)
                    Y_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_Y").ToString)
                    W_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_WIDTH").ToString)
                    H_Logo = CInt(XXX_DS_Cont_Details.Tables(0).Rows(0)("P_HEIGHT").ToString)
                End If
            End If
            Dim XX_Picture_Part As Image = Image.FromFile(XXX_Img_Printing_Position)
            ' The paid image uses the same footer picture settings. It moves the top by its height
            ' plus offset, unlike the footer logo.
            args.Graphics.DrawImage(XX_Picture_Part, X_Logo, CInt(XXX_Footer_Top) + Y_Logo, W_Logo, H_Logo)
            XXX_Footer_Top = XXX_Footer_Top + H_Logo + Y_Logo
            XX_Picture_Part.Dispose()
        End If

        ' Disposes the working datasets. The temporary table still has to be dropped separately
        ' below, since disposing the datasets does not remove it from the database.
        XXX_DS.Dispose()
        XXX_DS_other.Dispose()
        XXX_Data_Set_For_Norms.Dispose()
        XXX_DS_Cont_Details.Dispose()
        XXX_DS_KOT_No.Dispose()
        XXX_DS_pp.Dispose()
        XXX_DS_Cont_Detail.Dispose()
        XXX_DS_Taxes.Dispose()
        XXX_DS_for_FS_Vat.Dispose()
        XXX_DS = Nothing
        XXX_DS_other = Nothing
        XXX_Data_Set_For_Norms = Nothing
        XXX_DS_Cont_Details = Nothing
        XXX_DS_KOT_No = Nothing
        XXX_DS_pp = Nothing
        XXX_DS_Cont_Detail = Nothing


        ' Removes this print's temporary table. The error message is not checked, so a failed drop
        ' leaves the table without any notice.
        XXX_SQL = "drop table " & XXX_Temp_Recp_File_Name
        ExecuteSQL(XXX_SQL, XXX_Err_Msg)

    End Sub


End Module
