' Prints one invoice page on the graphics surface of a PrintPage event, drawing from top to bottom
' an optional logo, the header fields, column captions, item rows, totals, footer lines, a bill
' note and customer details. The invoice rows come from a query built for a temporary table named
' per machine and per user, and the layout comes from visible FI_BILL_FORMAT_DESIGN rows grouped
' by F_REPORT_PART (Grp_Header, Grp_Detail, Grp_Footer). Before most draws the routine calls
' M_Proc_Print_Invoice_02 or M_Proc_Print_Receipt_02, passing the font, axis, brush and format
' variables that it then draws with. Vertical position is kept in running cursors: one cursor for
' header and footer, one for the captions, and four per-column cursors for the item rows, each
' advanced by measured text height. Everything is drawn within this single PrintPage call.
Partial Module Main


#Region "BILLING SECTION"

    ''' <summary>
    ''' Handler signature matching PrintPageEventArgs, and all output goes to args.Graphics. The
    ''' routine returns without drawing when the invoice query gives Nothing or no rows. It also
    ''' returns when the header design query reports an error or has no rows, but by that point the
    ''' logo may already have been drawn.
    ''' </summary>
    Private Sub M_Proc_Print_Invoice_01_BACKUP(ByVal sender As Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)

        Dim M_dataset_Temp_Logo As New DataSet
        Dim M_String As String = ""

        Dim M_ErrorMessage As String = ""

        Dim M_Data As New DataSet
        Dim M_Data_cUSTOMER As New DataSet
        Dim M_Dataset_Invoice_Design As New DataSet

        ' Arial 11 is used for every string until the customer block, which switches to bold Arial
        ' 9.
        Dim M_Font As New Font("Arial", 11)
        ' M_X_Axis and M_Y_Axis go into each layout helper call, and the draw that follows uses
        ' whatever values they hold after that call.
        Dim M_Y_Axis As Double = 0
        Dim M_X_Axis As Double = 0

        Dim M_String1 As String = ""
        Dim M_String2 As String = ""
        Dim M_StringFormatX As StringFormat = New StringFormat()
        Dim M_Brush As Brush = Brushes.Black

        Dim M_Max_Y_Axis As Single

        ' Each item column has its own Y cursor, starting at that column's F_TOP. After each row
        ' all four cursors advance by the same height, so any offset between columns is kept.
        Dim M_Y_Item_Axis As Single = 0
        Dim M_Y_qty_Axis As Single = 0
        Dim M_Y_rate_Axis As Single = 0
        Dim M_Y_Value_Axis As Single = 0

        ' X positions of the four item columns, taken from F_LEFT of the matching Grp_Detail
        ' design rows. A column whose design row is absent stays at 0.
        Dim M_Item_Text_X_Axis As Single = 0
        Dim M_qty_Text_X_Axis As Single = 0
        Dim M_Rate_Text_X_Axis As Single = 0
        Dim M_Value_Text_X_Axis As Single = 0

        ' Gross per row is QTY × RATE. The total adds up every row, and net is that total less the
        ' bill-level Discount_Amount.
        Dim M_Gross_Amt_Value As Double = 0
        Dim M_Total_Gross_Amt_Value As Double = 0
        Dim M_Disc_Amt_Value As Double = 0
        Dim M_IGST_GST_Amt_Value As Double = 0
        Dim M_NET_Amt_Value As Double = 0


        Dim M_dataset_Temp4 As New DataSet
        Dim M_SizeF_Measure As SizeF, M_SizeF_Measure2 As SizeF
        Dim M_Line_Length As Single

        ' Right end of every horizontal rule. It defaults to 350 and is replaced by F_LEFT of
        ' TXT_VALUE_TEXT plus 7 when that design row exists.
        Dim M_Margin_Length As Short = 350
        Dim M_Item_Line_1 As String = ""
        Dim M_Item_Line_2 As String = ""

        ' Hyphens, dots and spaces are removed from the machine and user names, so each
        ' workstation/user pair gets its own table name. For example, machine "POS-01" with user
        ' "till 2" gives "Temp_Rnd_BILL_PRINTPOS01till2".
        Dim M_Table_Name As String = "Temp_Rnd_BILL_PRINT" & My.Computer.Name.ToString.Trim.Replace("-", "").Replace(".", "").Replace(" ", "") & Environment.UserName.Trim.Replace("-", "").Replace(".", "").Replace(" ", "")

        Dim M_Page_Top = 0

        ' The per-user table is dropped before the invoice query is built against the same name.
        ' The error text from this drop is not inspected here.
        M_String = "drop table " & M_Table_Name
        Call ExecuteSQL(M_String, M_ErrorMessage)

        Dim M_Dataset_Text_Value As New DataSet

        ' The SQL text comes from M_Proc_Make_Invoice_String for this table name. Its result,
        ' M_Data, supplies every item row and also the row-0 bill fields (discount, note,
        ' customer, driver) used further down.
        M_String = M_Proc_Make_Invoice_String(M_Table_Name, "")


        M_Data = GetDataSet(M_String, M_ErrorMessage, "", True)

        ' Both checks exit before anything is drawn: Nothing gives the "not created" message, and
        ' an empty first table gives the "not available" message.
        If (M_Data Is Nothing) Then
            MsgBox("Sorry Record not created........!")
            Exit Sub
        End If

        If M_Data.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry Record not available........!")
            Exit Sub
        End If

        ' The invoice data is written with its schema to Receipt.xml in the application folder,
        ' and the returned path is read back into M_dataset_Invoice. The drawing below reads
        ' M_Data, not this reloaded copy.
        Dim M_xml_File_Path As String = My.Application.Info.DirectoryPath & "\Receipt.xml"
        Dim M_html_Temp_File_Path As String

        M_html_Temp_File_Path = M_Proc_DataSet_TO_XML_With_Schema(M_Data, M_xml_File_Path)

        Dim M_dataset_Invoice As New DataSet

        M_dataset_Invoice = M_Proc_XML_TO_DataSet(M_html_Temp_File_Path)

        ' Logo placement defaults to 0,0 with a 100×100 size. Later, logo_y + logo_height is added
        ' to header and item positions, so everything starts below the logo.
        Dim logo_x As Integer = 0
        Dim logo_y As Integer = 0
        Dim logo_widht As Integer = 100
        Dim logo_height As Integer = 100
        Dim M_top = 0

        ' The logo is drawn only when logo.jpg exists beside the executable, and its geometry
        ' comes from row 0 of FI_Logo_Picture_Printing when that row is present.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\logo.jpg") = True Then

            M_String = "select * from FI_Logo_Picture_Printing"
            M_dataset_Temp_Logo = GetDataSet(M_String, M_ErrorMessage, "", True)
            If M_ErrorMessage.Trim = "" Then

                If M_dataset_Temp_Logo.Tables(0).Rows.Count > 0 Then
                    ' Each column's text is converted implicitly to Integer, so a non-numeric
                    ' value there throws an InvalidCastException.
                    logo_x = M_dataset_Temp_Logo.Tables(0).Rows(0).Item("P_X").ToString()
                    logo_y = M_dataset_Temp_Logo.Tables(0).Rows(0).Item("P_Y").ToString()
                    logo_widht = M_dataset_Temp_Logo.Tables(0).Rows(0).Item("P_WIDTH").ToString()
                    logo_height = M_dataset_Temp_Logo.Tables(0).Rows(0).Item("P_HEIGHT").ToString()
                End If
            Else
                ' After a failed geometry query the message is shown, and the logo is still drawn
                ' with the default position and size.
                Dim M_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, Err.Description.Trim, "", True, 0, True)
                M_MsgBox.ShowDialog()
                M_MsgBox.Dispose()
            End If

            Dim xxstring As String = My.Application.Info.DirectoryPath & "/logo.jpg"

            ' The image is scaled into the configured rectangle and disposed straight away,
            ' because Image.FromFile keeps the file open until the image is disposed.
            Dim loadimage As Image = Image.FromFile(xxstring)

            args.Graphics.DrawImage(loadimage, logo_x, logo_y, logo_widht, logo_height)
            loadimage.Dispose()
        Else
            ' With no logo file, both values are zeroed so that the header and item rows are not
            ' pushed down by the 100 default height.
            logo_height = 0
            logo_y = 0
        End If

        M_String = "select F_LEFT from FI_BILL_FORMAT_DESIGN where f_name ='TXT_VALUE_TEXT'"
        M_Dataset_Text_Value = GetDataSet(M_String, M_ErrorMessage, "", True)
        If M_Dataset_Text_Value.Tables(0).Rows.Count > 0 Then
            ' Val returns 0 for a non-numeric F_LEFT, which gives a margin of 7. An F_LEFT of 280
            ' gives rules 287 units long.
            M_Margin_Length = Val(M_Dataset_Text_Value.Tables(0).Rows(0).Item(0)) + 7
        End If

        M_Dataset_Text_Value.Dispose()

        M_dataset_Invoice = M_Proc_XML_TO_DataSet(M_html_Temp_File_Path)

        ' Header design rows are ordered by F_TOP so fields are drawn top to bottom. A query error
        ' or an empty design stops the print with a message.
        M_String = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True' ORDER BY F_TOP"
        M_Dataset_Invoice_Design = GetDataSet(M_String, M_ErrorMessage, "", True)

        If M_ErrorMessage.Trim <> "" Then
            Dim M_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, M_ErrorMessage, "", True, 0, True)
            M_MsgBox.ShowDialog()
            M_MsgBox.Dispose()
            Exit Sub
        End If

        If M_Dataset_Invoice_Design.Tables(0).Rows.Count = 0 Then
            Dim M_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Save First Invoice Design Format..........!", "", True, 0, True)
            M_MsgBox.ShowDialog()
            M_MsgBox.Dispose()
            Exit Sub
        End If

        ' For each header row, the helper receives the row's F_NAME, and M_Proc_Print_Invoice_03
        ' returns the text for that row from M_Data. The logo offset is then added to whatever Y
        ' the helper left. For example, logo_y 10 and height 100 add 110.
        For M_Row_Count As Short = 0 To CShort(M_Dataset_Invoice_Design.Tables(0).Rows.Count - 1)

            M_String1 = ""
            Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_NAME").ToString.Trim, M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")

            M_Y_Axis = M_Y_Axis + logo_height + logo_y

            M_String1 = M_Proc_Print_Invoice_03(M_Dataset_Invoice_Design, M_Data, M_Row_Count)

            ' Empty text and the "LINE" marker are skipped in the header. Only the footer loop
            ' turns "LINE" into a drawn rule.
            If M_String1.Trim = "" Then
                GoTo Next_stop
            End If
            If M_String1.Trim = "LINE" Then
                GoTo Next_stop
            End If

            args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
Next_stop:

        Next

        ' The rule goes 5 units below the last header Y, across 0 to M_Margin_Length.
        ' M_Line_Length then becomes the caption cursor, starting 5 units under that rule.
        M_Y_Axis = M_Y_Axis + 5

        M_Line_Length = M_Y_Axis
        args.Graphics.DrawLine(Pens.Black, 0, CSng(M_Y_Axis), M_Margin_Length, CSng(M_Y_Axis))

        M_Line_Length = M_Line_Length + 5

        ' Detail design rows are not ordered, because only the four named column rows are looked
        ' up by name.
        M_String = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Detail' AND F_VISIBLE='True'"
        M_Dataset_Invoice_Design = GetDataSet(M_String, M_ErrorMessage, "", True)

        ' Reading Rows(0) needs at least one visible Grp_Detail row. With none, the indexer throws
        ' before any caption is drawn.
        M_Max_Y_Axis = CSng(M_Dataset_Invoice_Design.Tables(0).Rows(0).Item("F_TOP").ToString.Trim())
        ' This collects F_LEFT as the column X and F_TOP as the column's first-row Y for the item,
        ' qty, rate and value columns. CSng throws on non-numeric text.
        For M_Row_Count As Short = 0 To CShort(M_Dataset_Invoice_Design.Tables(0).Rows.Count - 1)
            If (M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_NAME").ToString.Trim() = "TXT_ITEM_TEXT") Then
                M_Item_Text_X_Axis = CSng(M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_LEFT").ToString.Trim)
                M_Y_Item_Axis = CSng(M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_TOP").ToString.Trim)
            End If
            If (M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_NAME").ToString.Trim() = "TXT_QTY_TEXT") Then
                M_qty_Text_X_Axis = CSng(M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_LEFT").ToString.Trim)
                M_Y_qty_Axis = CSng(M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_TOP").ToString.Trim)
            End If

            If (M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_NAME").ToString.Trim() = "TXT_RATE_TEXT") Then
                M_Rate_Text_X_Axis = CSng(M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_LEFT").ToString.Trim)
                M_Y_rate_Axis = CSng(M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_TOP").ToString.Trim)
            End If

            If (M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_NAME").ToString.Trim() = "TXT_VALUE_TEXT") Then
                M_Value_Text_X_Axis = CSng(M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_LEFT").ToString.Trim)
                M_Y_Value_Axis = CSng(M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_TOP").ToString.Trim)
            End If

        Next

        ' Shifts every column below the logo in the same way the header fields are shifted.
        M_Y_Item_Axis = M_Y_Item_Axis + logo_height + logo_y
        M_Y_qty_Axis = M_Y_qty_Axis + logo_height + logo_y
        M_Y_rate_Axis = M_Y_rate_Axis + logo_height + logo_y
        M_Y_Value_Axis = M_Y_Value_Axis + logo_height + logo_y


        ' M_top is 0 here, so these additions leave the cursors where they are.
        M_Y_Item_Axis = M_Y_Item_Axis + M_top
        M_Y_qty_Axis = M_Y_qty_Axis + M_top
        M_Y_rate_Axis = M_Y_rate_Axis + M_top
        M_Y_Value_Axis = M_Y_Value_Axis + M_top

        ' If the item caption's F_TEXT contains "/", all four captions print on two lines: split
        ' part 0 on the first pass and part 1 on the second. For example, "ITEM/NAME" prints
        ' "ITEM" above "NAME". A caption without "/" has one part and prints only on the first
        ' pass.
        M_String1 = M_Sub_Proc_Get_Value_From_Text(M_Dataset_Invoice_Design, 0, "TXT_ITEM_TEXT", "F_TEXT")
        Dim objs As Array
        If InStr(M_String1, "/") > 0 Then

            For M_Row_Count As Short = 0 To 1

                M_String1 = M_Sub_Proc_Get_Value_From_Text(M_Dataset_Invoice_Design, 0, "TXT_ITEM_TEXT", "F_TEXT")

                objs = M_String1.Split("/")

                ' The length check skips the second pass for any caption with fewer than two
                ' parts. Empty parts are not drawn.
                If objs.Length >= M_Row_Count + 1 Then
                    If objs(M_Row_Count).ToString.Trim() <> "" Then
                        M_String1 = objs(M_Row_Count).ToString.Trim()
                        ' Only the item caption has the substring "TEXT" removed, so "ITEMTEXT"
                        ' would print as "ITEM".
                        M_String1 = M_String1.Replace("TEXT", "")
                        ' In this two-line branch, X is taken from M_X_Axis after the helper call
                        ' and Y from M_Line_Length. The single-line branch below uses the
                        ' collected F_LEFT values instead.
                        Call M_Proc_Print_Receipt_02(M_Dataset_Invoice_Design, "TXT_ITEM_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
                        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Line_Length, M_StringFormatX)
                    End If
                End If


                M_String1 = M_Sub_Proc_Get_Value_From_Text(M_Dataset_Invoice_Design, 0, "TXT_QTY_TEXT", "F_TEXT")
                objs = M_String1.Split("/")
                If objs.Length >= M_Row_Count + 1 Then
                    If objs(M_Row_Count).ToString.Trim() <> "" Then
                        M_String1 = objs(M_Row_Count).ToString.Trim()
                        Call M_Proc_Print_Receipt_02(M_Dataset_Invoice_Design, "TXT_QTY_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
                        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Line_Length, M_StringFormatX)
                    End If
                End If

                M_String1 = M_Sub_Proc_Get_Value_From_Text(M_Dataset_Invoice_Design, 0, "TXT_RATE_TEXT", "F_TEXT")
                objs = M_String1.Split("/")
                If objs.Length >= M_Row_Count + 1 Then
                    If objs(M_Row_Count).ToString.Trim() <> "" Then
                        M_String1 = objs(M_Row_Count).ToString.Trim()
                        Call M_Proc_Print_Receipt_02(M_Dataset_Invoice_Design, "TXT_RATE_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
                        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Line_Length, M_StringFormatX)
                    End If
                End If

                M_String1 = M_Sub_Proc_Get_Value_From_Text(M_Dataset_Invoice_Design, 0, "TXT_VALUE_TEXT", "F_TEXT")
                objs = M_String1.Split("/")
                If objs.Length >= M_Row_Count + 1 Then

                    ' An empty value part skips the draw but still reaches the line advance below.
                    If objs(M_Row_Count).ToString.Trim() = "" Then
                        GoTo Next_stop_Value
                    End If

                    M_String1 = objs(M_Row_Count).ToString.Trim()
                    Call M_Proc_Print_Receipt_02(M_Dataset_Invoice_Design, "TXT_VALUE_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Line_Length, M_StringFormatX)

Next_stop_Value:

                End If

                ' Each caption pass moves the caption cursor down by the measured height of the
                ' string last held in M_String1, which with one font is one text line.
                M_Line_Length = M_Line_Length + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)

                ' After the second caption line, every column cursor moves down one line as well,
                ' so the first item row clears the taller caption block.
                If M_Row_Count = 1 Then
                    M_Y_Item_Axis = M_Y_Item_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                    M_Y_qty_Axis = M_Y_qty_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                    M_Y_rate_Axis = M_Y_rate_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                    M_Y_Value_Axis = M_Y_Value_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If


            Next

            ' The two-line captions are done, so the single-line captions are skipped.
            GoTo Next_Footer_Header

        End If

        M_String1 = "ITEM"
        ' Single-line captions are drawn at each column's F_LEFT on the caption cursor, and then
        ' the cursor advances by one line height.
        M_String1 = M_Sub_Proc_Get_Value_From_Text(M_Dataset_Invoice_Design, 0, "TXT_ITEM_TEXT", "F_TEXT")
        M_String1 = M_String1.Replace("TEXT", "")
        Call M_Proc_Print_Receipt_02(M_Dataset_Invoice_Design, "TXT_ITEM_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_Item_Text_X_Axis, M_Line_Length, M_StringFormatX)

        M_String1 = "QTY"
        M_String1 = M_Sub_Proc_Get_Value_From_Text(M_Dataset_Invoice_Design, 0, "TXT_QTY_TEXT", "F_TEXT")
        Call M_Proc_Print_Receipt_02(M_Dataset_Invoice_Design, "TXT_QTY_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_qty_Text_X_Axis, M_Line_Length, M_StringFormatX)

        M_String1 = "RATE"
        M_String1 = M_Sub_Proc_Get_Value_From_Text(M_Dataset_Invoice_Design, 0, "TXT_RATE_TEXT", "F_TEXT")
        Call M_Proc_Print_Receipt_02(M_Dataset_Invoice_Design, "TXT_RATE_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_Rate_Text_X_Axis, M_Line_Length, M_StringFormatX)

        M_String1 = "VALUE"
        M_String1 = M_Sub_Proc_Get_Value_From_Text(M_Dataset_Invoice_Design, 0, "TXT_VALUE_TEXT", "F_TEXT")
        Call M_Proc_Print_Receipt_02(M_Dataset_Invoice_Design, "TXT_VALUE_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_Value_Text_X_Axis, M_Line_Length, M_StringFormatX)

        M_Line_Length = M_Line_Length + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)

Next_Footer_Header:

        ' The rule under the captions sits 3 units below the caption cursor and spans the same
        ' width as the header rule.
        M_Line_Length = M_Line_Length + 3
        Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)

        args.Graphics.DrawLine(Pens.Black, 0, M_Line_Length, 0 + M_Margin_Length, M_Line_Length)

        Dim M_Product_Mode As String = ""
        ' One pass per M_Data row, and every row is drawn on this same page.
        For M_Row_Count As Short = 0 To CShort(M_Data.Tables(0).Rows.Count - 1)

            Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_ITEM_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
            M_String1 = M_Data.Tables(0).Rows(M_Row_Count).Item("ITEM_desc").ToString.Trim
            M_Product_Mode = M_Data.Tables(0).Rows(M_Row_Count).Item("Product_Mode").ToString.Trim

            ' Descriptions at or over M_Max_Item_Desc_Charactors_In_Line characters are split.
            ' With a limit of 20, a 27-character text gives 20 + 7 characters. An exactly
            ' 20-character text gives an empty second part, which is never drawn.
            If Val(M_String1.Trim.Length) >= M_Max_Item_Desc_Charactors_In_Line Then
                M_Item_Line_1 = M_String1.Substring(0, M_Max_Item_Desc_Charactors_In_Line)
                M_Item_Line_2 = M_String1.Substring(M_Max_Item_Desc_Charactors_In_Line, M_String1.Trim.Length - M_Max_Item_Desc_Charactors_In_Line)

                ' Modifier rows are marked by three no-break spaces and an asterisk in front of
                ' each printed part of the description.
                If (M_Product_Mode = "Modifier") Then
                    M_Item_Line_1 = ChrW(160) & ChrW(160) & ChrW(160) & "*" & M_Item_Line_1
                    M_Item_Line_2 = ChrW(160) & ChrW(160) & ChrW(160) & "*" & M_Item_Line_2
                End If

            Else
                M_Item_Line_1 = M_String1.Substring(0, M_String1.Trim.Length)
                M_Item_Line_2 = ""

                If (M_Product_Mode = "Modifier") Then
                    M_Item_Line_1 = ChrW(160) & ChrW(160) & ChrW(160) & "*" & M_Item_Line_1
                End If
            End If

            args.Graphics.DrawString(M_Item_Line_1, M_Font, M_Brush, M_Item_Text_X_Axis, M_Y_Item_Axis, M_StringFormatX)
            ' M_SizeF_Measure ends up as the tallest of the item, qty, rate and value strings in
            ' this row, and that height moves all four column cursors together.
            M_SizeF_Measure = args.Graphics.MeasureString(M_Item_Line_1, M_Font)

            Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_QTY_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
            M_String1 = M_Data.Tables(0).Rows(M_Row_Count).Item("QTY").ToString.Trim

            ' With Qty_Decimal 2 and QTY "3", this prints "3.00". With 0 or less, the raw column
            ' text is printed unformatted.
            If Val(M_Company_Data.Qty_Decimal) > 0 Then
                M_String1 = FormatNumber(M_String1, M_Company_Data.Qty_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If

            args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_qty_Text_X_Axis, M_Y_qty_Axis, M_StringFormatX)
            M_SizeF_Measure2 = args.Graphics.MeasureString(M_String1, M_Font)


            If Val(M_SizeF_Measure2.Height.ToString.Trim) > Val(M_SizeF_Measure.Height.ToString.Trim) Then
                M_SizeF_Measure = M_SizeF_Measure2
            End If


            Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_RATE_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")
            M_String1 = M_Data.Tables(0).Rows(M_Row_Count).Item("RATE").ToString.Trim

            If Val(M_Company_Data.Rate_Decimal) > 0 Then
                M_String1 = FormatNumber(M_String1, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If

            args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_Rate_Text_X_Axis, M_Y_rate_Axis, M_StringFormatX)
            M_SizeF_Measure2 = args.Graphics.MeasureString(M_String1, M_Font)


            If Val(M_SizeF_Measure2.Height.ToString.Trim) > Val(M_SizeF_Measure.Height.ToString.Trim) Then
                M_SizeF_Measure = M_SizeF_Measure2
            End If


            ' CDbl reads the raw QTY and RATE text, so a non-numeric value throws. For example, 3
            ' × 45.5 = 136.5, printed as "136.50" when Rate_Decimal is 2.
            M_Gross_Amt_Value = CDbl(M_Data.Tables(0).Rows(M_Row_Count).Item("QTY").ToString.Trim) * CDbl(M_Data.Tables(0).Rows(M_Row_Count).Item("RATE").ToString.Trim)
            M_Total_Gross_Amt_Value = M_Total_Gross_Amt_Value + M_Gross_Amt_Value

            Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_VALUE_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")

            ' The Double is converted to text with the current culture, and is replaced by a
            ' fixed-decimal form only when Rate_Decimal is positive.
            M_String1 = M_Gross_Amt_Value
            If Val(M_Company_Data.Rate_Decimal) > 0 Then
                M_String1 = FormatNumber(M_Gross_Amt_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If

            args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_Value_Text_X_Axis, M_Y_Value_Axis, M_StringFormatX)
            M_SizeF_Measure2 = args.Graphics.MeasureString(M_String1, M_Font)


            If Val(M_SizeF_Measure2.Height.ToString.Trim) > Val(M_SizeF_Measure.Height.ToString.Trim) Then
                M_SizeF_Measure = M_SizeF_Measure2
            End If

            M_Y_Item_Axis = M_Y_Item_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)
            M_Y_qty_Axis = M_Y_qty_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

            M_Y_rate_Axis = M_Y_rate_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

            M_Y_Value_Axis = M_Y_Value_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

            ' The rest of a long description goes on the next line in the item column, and every
            ' column cursor moves by its height so the next row stays aligned.
            If M_Item_Line_2.Trim <> "" Then

                Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_ITEM_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")

                args.Graphics.DrawString(M_Item_Line_2, M_Font, M_Brush, M_Item_Text_X_Axis, M_Y_Item_Axis, M_StringFormatX)
                M_SizeF_Measure = args.Graphics.MeasureString(M_Item_Line_2, M_Font)
                M_Y_Item_Axis = M_Y_Item_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

                M_Y_qty_Axis = M_Y_qty_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)
                M_Y_rate_Axis = M_Y_rate_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)
                M_Y_Value_Axis = M_Y_Value_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

            End If

            ' The other-language description, when present, takes its own line under the item text
            ' and advances all cursors in the same way.
            M_String1 = M_Data.Tables(0).Rows(M_Row_Count).Item("Desc_other_Language").ToString.Trim
            If M_String1.Trim <> "" Then

                Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_ITEM_TEXT", M_Font, M_Y_Axis, M_X_Axis, M_Brush, M_StringFormatX, "")

                args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_Item_Text_X_Axis, M_Y_Item_Axis, M_StringFormatX)
                M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                M_Y_Item_Axis = M_Y_Item_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

                M_Y_qty_Axis = M_Y_qty_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)
                M_Y_rate_Axis = M_Y_rate_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)
                M_Y_Value_Axis = M_Y_Value_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

            End If


            If M_Data.Tables(0).Rows(M_Row_Count).Item("ServiceProviderName").ToString.Trim() <> "" Then

                M_String1 = "SP. : " & M_Data.Tables(0).Rows(M_Row_Count).Item("ServiceProviderName").ToString.Trim
                ' Clearing FormatFlags on the shared StringFormat also affects every draw after
                ' this one, including the totals and footer.
                M_StringFormatX.FormatFlags = CType(0, StringFormatFlags)
                args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_Item_Text_X_Axis, M_Y_Item_Axis, M_StringFormatX)

                M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                M_Y_Item_Axis = M_Y_Item_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

                M_Y_qty_Axis = M_Y_qty_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)
                M_Y_rate_Axis = M_Y_rate_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)
                M_Y_Value_Axis = M_Y_Value_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

            End If

        Next

        ' Footer design rows, ordered by F_TOP. The named totals below are fetched from this set
        ' by F_NAME.
        M_String = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' order by F_TOP"
        M_Dataset_Invoice_Design = GetDataSet(M_String, M_ErrorMessage, "", True)

        ' The footer starts at the lowest of the four column cursors, so it clears whichever
        ' column ended tallest.
        M_Y_Axis = M_Y_Item_Axis

        If M_Y_Axis < M_Y_qty_Axis Then M_Y_Axis = M_Y_qty_Axis
        If M_Y_Axis < M_Y_rate_Axis Then M_Y_Axis = M_Y_rate_Axis
        If M_Y_Axis < M_Y_Value_Axis Then M_Y_Axis = M_Y_Value_Axis
        args.Graphics.DrawLine(Pens.Black, 0, CSng(M_Y_Axis), M_Margin_Length, CSng(M_Y_Axis))

        M_Y_Axis = M_Y_Axis + 1

        ' The helper gets a Y of 0 and M_String1. The caption drawn next is whatever M_String1 and
        ' M_X_Axis hold after the call.
        Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_GROSSAMT_TEXT", M_Font, 0, M_X_Axis, M_Brush, M_StringFormatX, M_String1)
        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
        M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

        ' The value shares the caption's Y. Only the value's measured height moves the cursor
        ' afterwards.
        Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_GROSSAMT_VALUE", M_Font, 0, M_X_Axis, M_Brush, M_StringFormatX, M_String2)

        M_String1 = M_Total_Gross_Amt_Value
        If Val(M_Company_Data.Rate_Decimal) > 0 Then
            M_String1 = FormatNumber(M_Total_Gross_Amt_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
        End If

        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
        M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

        M_Y_Axis = M_Y_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

        ' A discount line appears only when row 0's Discount_Amount is above 0, and Val treats
        ' non-numeric text as 0. With Disc_Per 10, the caption gets " (10%)" added.
        If Val(M_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim()) > 0 Then

            Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_DISCAMT_TEXT", M_Font, 0, M_X_Axis, M_Brush, M_StringFormatX, M_String1)
            If M_Data.Tables(0).Rows(0).Item("Disc_Per").ToString.Trim() <> "" Then
                M_String1 = M_String1 + " (" + M_Data.Tables(0).Rows(0).Item("Disc_Per").ToString.Trim + "%)"
            End If

            args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
            M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

            Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_DISCAMT_VALUE", M_Font, 0, M_X_Axis, M_Brush, M_StringFormatX, M_String2)

            M_String1 = Val(M_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim())
            If Val(M_Company_Data.Rate_Decimal) > 0 Then
                M_String1 = FormatNumber(Val(M_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim()), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If

            args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
            M_SizeF_Measure2 = args.Graphics.MeasureString(M_String1, M_Font)
            ' The cursor advances by the taller of the discount caption and the discount value.
            If Val(M_SizeF_Measure.Height.ToString.Trim) < Val(M_SizeF_Measure2.Height.ToString.Trim) Then M_SizeF_Measure = M_SizeF_Measure2

            M_Y_Axis = M_Y_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)
            ' For example, a gross total of 200 with Discount_Amount 20 gives a net of 180.
            ' Without a discount, net equals gross.
            M_NET_Amt_Value = M_Total_Gross_Amt_Value - Val(M_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim())
        Else
            M_NET_Amt_Value = M_Total_Gross_Amt_Value
        End If

        Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_NETAMT_TEXT", M_Font, 0, M_X_Axis, M_Brush, M_StringFormatX, M_String1)
        args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
        M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

        Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, "TXT_NETAMT_VALUE", M_Font, 0, M_X_Axis, M_Brush, M_StringFormatX, M_String2)

        ' The net figure goes in M_String2 and follows the same Rate_Decimal formatting as the
        ' other amounts.
        M_String2 = M_NET_Amt_Value
        If Val(M_Company_Data.Rate_Decimal) > 0 Then
            M_String2 = FormatNumber(M_NET_Amt_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
        End If

        args.Graphics.DrawString(M_String2, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
        M_SizeF_Measure = args.Graphics.MeasureString(M_String2, M_Font)

        M_Y_Axis = M_Y_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)

        ' Free-text footer lines, selected by F_NAME containing Txt_Footer_Line and ordered by
        ' F_TOP.
        M_String = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' and F_NAME LIKE '%Txt_Footer_Line%' order by F_TOP"
        M_Dataset_Invoice_Design = GetDataSet(M_String, M_ErrorMessage, "", True)

        For M_Row_Count As Short = 0 To CShort(M_Dataset_Invoice_Design.Tables(0).Rows.Count - 1)


            Call M_Proc_Print_Invoice_02(M_Dataset_Invoice_Design, M_Dataset_Invoice_Design.Tables(0).Rows(M_Row_Count).Item("F_NAME").ToString.Trim, M_Font, 0, M_X_Axis, M_Brush, M_StringFormatX, M_String1)


            ' The text "LINE" draws a rule across the margin instead of text, and any other
            ' non-blank text is drawn as is. Every row then advances Y by the measured height of
            ' M_String1.
            If M_String1.Trim <> "" Then
                If M_String1.Trim = "LINE" Then
                    args.Graphics.DrawLine(Pens.Black, 0, CSng(M_Y_Axis), CSng(M_X_Axis + M_Margin_Length), CSng(M_Y_Axis))
                    M_Line_Length = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)

                Else
                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)

                End If

            End If

            M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
            M_Y_Axis = M_Y_Axis + Val(M_SizeF_Measure.Height.ToString.Trim)
        Next

        ' A note of 40 characters or fewer prints on one line with "Rf. : " in front. A longer
        ' note is cut into 30-character slices with the 1-based Mid. For example, 75 characters
        ' give slices of 30, 30 and 15, and the empty fourth slice ends the loop. Text past
        ' character 300 is not printed.
        If M_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim() <> "" Then
            If Not (M_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim().Length > 40) Then
                M_String1 = "Rf. : " & M_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim()
                args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
            Else
                For M_Row_Count As Integer = 1 To 300 Step 30
                    If M_Row_Count = 1 Then
                        M_String1 = "Rf. : " & Mid(M_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim(), M_Row_Count, 30)
                    Else
                        M_String1 = Mid(M_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim(), M_Row_Count, 30)
                    End If
                    If M_String1.Trim = "" Then Exit For
                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                Next
            End If
        End If

        ' The customer is looked up by row 0's CustomerID, which is placed directly into the query
        ' text. If the query fails, nothing more is drawn.
        M_String = "select * from FI_Caller_Master where CallerIDNumber=" & M_Data.Tables(0).Rows(0).Item("CustomerID")
        M_Data_cUSTOMER = GetDataSet(M_String, M_ErrorMessage, "", True)
        If M_ErrorMessage.Trim = "" Then
            If M_Data_cUSTOMER.Tables(0).Rows.Count > 0 Then
                ' The customer block uses bold Arial 9 for the separator spacing and every line
                ' after it.
                M_Font = New Font("Arial", 9, FontStyle.Bold)

                args.Graphics.DrawLine(Pens.Black, 0, CSng(M_Y_Axis), CSng(M_X_Axis + M_Margin_Length), CSng(M_Y_Axis))

                ' The cursor drops by the height of the previous string, and a single space is
                ' then drawn and measured to add one more blank line before the details.
                M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                M_String1 = " "
                args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)

                ' Each detail line is drawn only when its field is non-empty, and the cursor moves
                ' down by that line's height.
                If M_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim() <> "" Then
                    M_String1 = "Driver Nm : " & M_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim()
                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If


                M_String1 = "Customer Details"
                If M_String1.Trim <> "" Then
                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If


                M_String1 = M_Data_cUSTOMER.Tables(0).Rows(0).Item("FName").ToString.Trim()
                If M_String1.Trim <> "" Then
                    M_String1 = "F. Name: " + M_String1

                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If

                M_String1 = M_Data_cUSTOMER.Tables(0).Rows(0).Item("MName").ToString.Trim()
                If M_String1.Trim <> "" Then
                    M_String1 = "M. Name: " + M_String1

                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If

                M_String1 = M_Data_cUSTOMER.Tables(0).Rows(0).Item("LName").ToString.Trim()
                If M_String1.Trim <> "" Then
                    M_String1 = "L. Name: " + M_String1
                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If

                M_String1 = M_Data_cUSTOMER.Tables(0).Rows(0).Item("CallerID").ToString.Trim()
                If M_String1.Trim <> "" Then
                    M_String1 = "Contact No: " + M_String1
                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If


                ' Address lines Addl1 to Addl5 print without labels, in this order, and empty ones
                ' leave no gap.
                M_String1 = M_Data_cUSTOMER.Tables(0).Rows(0).Item("Addl1").ToString.Trim()
                If M_String1.Trim <> "" Then

                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If


                M_String1 = M_Data_cUSTOMER.Tables(0).Rows(0).Item("Addl2").ToString.Trim()
                If M_String1.Trim <> "" Then

                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If


                M_String1 = M_Data_cUSTOMER.Tables(0).Rows(0).Item("Addl3").ToString.Trim()
                If M_String1.Trim <> "" Then

                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If


                M_String1 = M_Data_cUSTOMER.Tables(0).Rows(0).Item("Addl4").ToString.Trim()
                If M_String1.Trim <> "" Then

                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If
                M_String1 = M_Data_cUSTOMER.Tables(0).Rows(0).Item("Addl5").ToString.Trim()
                If M_String1.Trim <> "" Then

                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)

                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If

            Else
                ' With no customer row, the separator and driver line appear only when Driver_Name
                ' is set. They are drawn in the current font, Arial 11.
                If M_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim() <> "" Then

                    args.Graphics.DrawLine(Pens.Black, 0, CSng(M_Y_Axis), CSng(M_X_Axis + M_Margin_Length), CSng(M_Y_Axis))

                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                    M_String1 = " "
                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)

                    M_String1 = "Driver Nm : " & M_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim()
                    args.Graphics.DrawString(M_String1, M_Font, M_Brush, M_X_Axis, M_Y_Axis, M_StringFormatX)
                    M_SizeF_Measure = args.Graphics.MeasureString(M_String1, M_Font)
                    M_Y_Axis = M_Y_Axis + Val(args.Graphics.MeasureString(M_String1, M_Font).Height.ToString.Trim)
                End If
            End If
        End If

        ' The datasets used in this routine are disposed and their references set to Nothing once
        ' the page is drawn.
        M_Data.Dispose()
        M_dataset_Temp_Logo.Dispose()
        M_dataset_Temp4.Dispose()
        M_Dataset_Text_Value.Dispose()
        M_dataset_Invoice.Dispose()
        M_Data.Dispose()
        M_Data_cUSTOMER.Dispose()
        M_Dataset_Invoice_Design.Dispose()

        M_Data = Nothing
        M_dataset_Temp_Logo = Nothing
        M_dataset_Temp4 = Nothing
        M_Dataset_Text_Value = Nothing
        M_dataset_Invoice = Nothing
        M_Data = Nothing
        M_Data_cUSTOMER = Nothing
        M_Dataset_Invoice_Design = Nothing
    End Sub

#End Region
End Module
