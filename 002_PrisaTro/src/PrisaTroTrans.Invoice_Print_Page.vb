' Draws one invoice page from a PrintPage-style handler. The handler gets the page's Graphics
' object and paints, from top to bottom: logo, header fields, item columns, totals, an optional
' tax breakup, footer lines, bill note, customer details, barcode and trailing notices. Layout
' positions and captions come from FI_BILL_FORMAT_DESIGN rows grouped as Grp_Header, Grp_Detail
' and Grp_Footer. Invoice figures come from a temporary table that M_Proc_Make_Invoice_String
' builds for XXX_Invoice_No. Two vertical cursors carry the layout: fx1_Val for header, footer and
' trailing blocks, and the four TXT_*_Y_Pos values for the item columns, each pushed down by
' measured text heights. Most query failures come back as text in K_Varchar and are rethrown as
' exceptions, which ends the page at that point.
Imports System.Drawing.Printing

Partial Public Class PrisaTroTrans
    ''' <summary>
    ''' Renders the whole invoice for XXX_Invoice_No onto args.Graphics. Nothing here sets
    ''' args.HasMorePages, so the invoice is produced as a single page. Header-level values
    ''' (discount, tax price mode, bill note, customer, reference number) are read from row 0 of the
    ''' invoice data, and item values from every row. The method needs at least one invoice row, one
    ''' visible header design row, one visible detail design row and one visible footer design row,
    ''' because each of these is indexed at row 0 without a count check.
    ''' </summary>
    Private Sub M_Proc_Print_Invoice_01(ByVal sender As Object, ByVal args As PrintPageEventArgs)


        Dim DS_Load_image_logo As New DataSet
        Dim SQL_Command As String = ""
        Dim DS_invoice_Data As New DataSet
        Dim DS_Caller_Master As New DataSet
        Dim DS_Additional As New DataSet
        Dim DS_Format_Design As New DataSet
        ' Shared working font for most text. It starts as Arial 11 and is replaced by Arial 9 in
        ' the tax breakup and customer sections. Later blocks draw with whatever font the previous
        ' block left in it.
        Dim ff_Student_Font As New System.Drawing.Font("Arial", 11)
        Dim fx1_Val As Double = 0
        Dim fx2_Val As Double = 0
        Dim sss = ""
        Dim sss_card_value As String = ""
        ' One StringFormat is reused for nearly every DrawString call, so a flag set in one
        ' section carries into the next until it is reset to 0.
        Dim SF As New StringFormat
        Dim SolidBrush As Brush = Brushes.Black
        Dim Detail_Top_Pos As Single
        Dim TXT_ITEM_TEXT_X_Pos As Single
        Dim TXT_QTY_TEXT_X_Pos As Single
        Dim TXT_RATE_TEXT_X_Pos As Single
        Dim TXT_VALUE_TEXT_X_Pos As Single

        Dim Qty_Item_Tax_Value_Exclusive As Double

        Dim TXT_ITEM_TEXT_Y_Pos As Single
        Dim TXT_QTY_TEXT_Y_Pos As Single
        Dim TXT_RATE_TEXT_Y_Pos As Single
        Dim TXT_VALUE_TEXT_Y_Pos As Single
        Dim Val_for_Gross_Total_Value As Double = 0
        Dim Val_for_Gross_Total_Rate_Value As Double = 0
        Dim Disc_Value As Double = 0
        Dim INV_Value As Double = 0
        Dim Gross_LBP As Double = 0
        Dim DS_FONT_Size As New DataSet
        Dim Size_For_Item As SizeF
        Dim Size_For_Desc_Othe_Language As SizeF
        Dim Text_Height As Single

        ' Right end, in page units, of the full-width separator lines. The 350 default holds only
        ' when no TXT_VALUE_TEXT design row exists.
        Dim Print_Area As Int16 = 350
        Dim Str_Value As String = ""
        Dim Str_Desc As String = ""
        ' Ratio of the amount after discount to the gross amount. It stays 1 when the invoice has
        ' no discount.
        Dim True_Form_Height As Double = 1
        Dim DS_Taxable_Caption As New DataSet

        ' The temp table name is built from a generated base with special characters stripped,
        ' then a day-month-hour-minute-second stamp is appended. For example, a print at 2:05:09
        ' PM on 3 March appends 0303020509, since hh is the 12-hour field.
        Dim Sales_Temp_Table As String = M_Proc_Generate_Temp_File_Name("Temp_Rnd_BILL_PRINT", True, "BILL_PRINT")
        Sales_Temp_Table = Remove_SpecialChar(Sales_Temp_Table)

        Sales_Temp_Table = Sales_Temp_Table & Format(Now, "ddMMhhmmss")
        Dim i_Tax_Added As Integer = 0
        Dim NetTax1 As Double = 0
        Dim NetTax2 As Double = 0
        Dim K_Varchar As String = ""


        Dim Bill_Details_Caption As New DataSet
        Dim Serial_No_A As Long

        ' Field captions are loaded once up front. They are used near the end to prefix the
        ' customer address lines, for example an F_Text of Address Line1 whose F_Value supplies
        ' the label.
        Bill_Details_Caption = GetDataSet_FROM_CURRENT_SESSION_NEW("select F_Text,F_Value from FI_Ptmast_Field_Caption", K_Varchar, True)
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If

        Serial_No_A = XXX_Invoice_No

        ' The table is dropped before it is rebuilt. K_Varchar is not checked after this call, so
        ' a missing table, as on the first print, does not stop printing.
        SQL_Command = "drop table " & Sales_Temp_Table

        ExecuteSQL_Current_Session_NEW(SQL_Command, K_Varchar)

        Dim Tax_DS As New DataSet
        Dim Tax01_Name = ""
        Dim Tax02_Name = ""
        ' Tax names are read in TAX_TEXT order. The first row becomes Tax01_Name and the second
        ' Tax02_Name. With fewer rows the missing names stay empty strings, and those empty
        ' strings are what the VAT captions print.
        Tax_DS = GetDataSet_FROM_CURRENT_SESSION_NEW("select TAX_TEXT,TAX_NAME from FI_TAX_NAME order by TAX_TEXT", K_Varchar, True)
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If
        If Tax_DS.Tables(0).Rows.Count > 0 Then
            Tax01_Name = Tax_DS.Tables(0).Rows(0).Item("TAX_NAME").ToString.Trim
        End If
        If Tax_DS.Tables(0).Rows.Count > 1 Then
            Tax02_Name = Tax_DS.Tables(0).Rows(1).Item("TAX_NAME").ToString.Trim
        End If


        ' One query returns one row per invoice line. Header-level fields such as discount_amount,
        ' Bill_Note and CustomerID are read from row 0 throughout, so they are expected to repeat
        ' on every row.
        SQL_Command = M_Proc_Make_Invoice_String(Sales_Temp_Table, "", XXX_Invoice_No)
        DS_invoice_Data = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)


        '****************   Discount Factor   *****************
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If

        ' Everything after these two checks indexes Rows(0) freely. A null data set or an empty
        ' table therefore stops the print here with a message, rather than failing later.
        If DS_invoice_Data Is Nothing Then
            Throw New Exception("Sorry Record not created")
        End If

        If DS_invoice_Data.Tables(0).Rows.Count = 0 Then
            Throw New Exception("Sorry Record not available")
        End If

        ' Discount factor is 1 minus discount over gross. Example: discount 10 on gross 100 gives
        ' 10 / 100 = 0.1, and True_Form_Height becomes 0.9. Val treats a null or non-numeric value
        ' as 0, so the block is skipped when no discount is stored.
        If Val(DS_invoice_Data.Tables(0).Rows(0).Item("discount_amount")) <> 0 Then
            True_Form_Height = (Val(DS_invoice_Data.Tables(0).Rows(0).Item("discount_amount")) / Val(DS_invoice_Data.Tables(0).Rows(0).Item("Gross_Amount")))
            True_Form_Height = 1 - True_Form_Height
        End If


        ' Moves the first line whose description contains DELIVERY, in any letter case, to the end
        ' of the item list. Example: rows [Burger, Delivery fee, Cola] become [Burger, Cola,
        ' Delivery fee]. The values are copied into a new row before the original is removed, and
        ' the copy is appended at the end. Exit For stops after one move, so the moved row is not
        ' visited again and any later delivery lines keep their places.
        For i As Int16 = 0 To DS_invoice_Data.Tables(0).Rows.Count - 1
            If InStr(DS_invoice_Data.Tables(0).Rows(i).Item("Item_desc").ToString.ToUpper, "DELIVERY") > 0 Then

                Dim row_0 As DataRow = DS_invoice_Data.Tables(0).Rows(i)
                Dim row_1 As DataRow = DS_invoice_Data.Tables(0).NewRow()
                row_1.ItemArray = row_0.ItemArray
                DS_invoice_Data.Tables(0).Rows.RemoveAt(i)
                DS_invoice_Data.Tables(0).Rows.InsertAt(row_1, DS_invoice_Data.Tables(0).Rows.Count)


                Exit For
            End If
        Next


        ' Each print that reaches this point writes the invoice data set, with its schema, to
        ' Receipt.xml in the application folder. The returned XML text is then loaded into
        ' DS_STR_XML_Data.
        Dim strFile_Name_XML = My.Application.Info.DirectoryPath & "\Receipt.xml"
        Dim STR_XML_Data As String
        STR_XML_Data = M_Proc_DataSet_TO_XML_With_Schema(DS_invoice_Data, strFile_Name_XML)


        Dim DS_STR_XML_Data = New DataSet
        DS_STR_XML_Data = M_Proc_XML_TO_DataSet(STR_XML_Data)


        ' Logo
        Dim P_X As Integer = 0
        Dim P_Y As Integer = 0
        Dim P_WIDTH As Integer = 100
        Dim P_HEIGHT As Integer = 100

        Dim TxtTop_Receipt As Integer = 0
        ' The create result is not checked, so an existing iis_imagePath table is simply reused.
        ' The table is then emptied and given exactly one row holding the application folder.
        SQL_Command = "create table iis_imagePath (ImagePath varchar(254))"
        ExecuteSQL_Current_Session_NEW(SQL_Command, K_Varchar)

        SQL_Command = "delete from iis_imagePath"
        ExecuteSQL_Current_Session_NEW(SQL_Command, K_Varchar)


        ' Apostrophes in the folder path are doubled so the value stays a valid SQL string
        ' literal. For example, C:\Shop's POS is stored through the literal 'C:\Shop''s POS'.
        SQL_Command = "insert into iis_imagePath values('" & My.Application.Info.DirectoryPath.Replace("'", "''") & "')"
        ExecuteSQL_Current_Session_NEW(SQL_Command, K_Varchar)


        Dim strImage As String
        Dim myImage As Image
        ' A header logo is drawn only when logo.jpg sits in the application folder. Its box comes
        ' from the first FI_Logo_Picture_Printing row. Without such a row it keeps the defaults of
        ' x 0, y 0, 100 wide and 100 high.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\logo.jpg") Then


            SQL_Command = "select * from FI_Logo_Picture_Printing"
            DS_Load_image_logo = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)

            If Trim(K_Varchar) <> "" Then
                Throw New Exception(K_Varchar)
            End If

            If Trim(K_Varchar) = "" Then

                If DS_Load_image_logo.Tables(0).Rows.Count > 0 Then

                    ' These Integer assignments convert the column text implicitly. Non-numeric
                    ' text in any of the four columns raises a cast exception and ends the print.
                    P_X = DS_Load_image_logo.Tables(0).Rows(0).Item("P_X").ToString
                    P_Y = DS_Load_image_logo.Tables(0).Rows(0).Item("P_Y").ToString
                    P_WIDTH = DS_Load_image_logo.Tables(0).Rows(0).Item("P_WIDTH").ToString
                    P_HEIGHT = DS_Load_image_logo.Tables(0).Rows(0).Item("P_HEIGHT").ToString
                End If
            Else
                Throw New Exception(K_Varchar)
            End If

            strImage = My.Application.Info.DirectoryPath & "/logo.jpg"

            ' Image.FromFile keeps logo.jpg open until the image is disposed. Disposing right
            ' after DrawImage releases the file before the rest of the page is built.
            myImage = Image.FromFile(strImage)


            args.Graphics.DrawImage(myImage, P_X, P_Y, P_WIDTH, P_HEIGHT)
            myImage.Dispose()
        Else
            ' With no logo, height and y offset are zeroed. The later steps that add P_HEIGHT +
            ' P_Y to header and item positions then shift nothing.
            P_HEIGHT = 0 : P_Y = 0
        End If

        ' Separator width follows the value column: its F_LEFT plus 7. Example: F_LEFT 300 gives
        ' Print_Area 307. Val turns a non-numeric left value into 0, giving 7.
        SQL_Command = "select F_LEFT from FI_BILL_FORMAT_DESIGN where f_name ='TXT_VALUE_TEXT'"
        Tax_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)

        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If
        If Tax_DS.Tables(0).Rows.Count > 0 Then
            Print_Area = Val(Tax_DS.Tables(0).Rows(0).Item(0)) + 7
        End If
        Tax_DS.Dispose()

        DS_STR_XML_Data = M_Proc_XML_TO_DataSet(STR_XML_Data)

        ' Header fields come in F_TOP order, so they are painted top to bottom. A design with no
        ' visible header rows is treated as unsaved and stops the print with a message.
        SQL_Command = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True' ORDER BY F_TOP"
        DS_Format_Design = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If

        If DS_Format_Design.Tables(0).Rows.Count = 0 Then
            Throw New Exception("Please Save First Invoice Design Format...........!")
        End If
        ' For each header row, the position is looked up by field name, the vertical value is
        ' moved below the logo, and M_Proc_Print_Invoice_03 supplies the text from the invoice
        ' data for that design row. The drawing position is whatever fx1_Val and fx2_Val hold at
        ' that point.
        For i As Int16 = 0 To DS_Format_Design.Tables(0).Rows.Count - 1
            sss = ""
            M_Proc_Print_Invoice_02(DS_Format_Design, DS_Format_Design.Tables(0).Rows(i).Item("F_NAME").ToString.Trim, ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")
            ' Pushes the header field below the logo. Example: if fx1_Val holds 20 after the
            ' lookup and the logo is 100 high at y 10, the field is drawn at 130.
            fx1_Val = fx1_Val + P_HEIGHT + P_Y
            sss = M_Proc_Print_Invoice_03(DS_Format_Design, DS_invoice_Data, i)
            ' The TXT_MODE_VALUE field gets the payment mode name appended. The name comes from
            ' joining the invoice head to Mode_Master_Link on mode code, for this reference number
            ' and a mode code above 0. A null or missing name leaves the text as it was.
            If DS_Format_Design.Tables(0).Rows(i).Item("F_Name").ToString.Trim = "TXT_MODE_VALUE" Then
                Dim Temp_DS As New DataSet
                SQL_Command = "select  b.Mode_Name_Link "
                SQL_Command = SQL_Command & " from  FI_GIISHEAD a"
                SQL_Command = SQL_Command & " ,Mode_Master_Link b "
                SQL_Command = SQL_Command & " where a.Mode_Code_Link= b.mode_Code_link "
                SQL_Command = SQL_Command & " and a.mode_code_link > 0"
                SQL_Command = SQL_Command & " And ref_no=" & XXX_Invoice_No
                Temp_DS = GetDataSet(SQL_Command, K_Varchar, "")
                If Not Temp_DS Is Nothing Then
                    If Temp_DS.Tables(0).Rows.Count > 0 Then
                        If Not IsDBNull(Temp_DS.Tables(0).Rows(0).Item(0)) Then sss = sss & Temp_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                    End If
                End If
                Temp_DS.Dispose()
            End If
            ' Blank header text is skipped, and so is the marker LINE, which draws nothing in the
            ' header. In the footer-line section further down, the same marker draws a rule
            ' instead.
            If Trim(sss) <> "" Then
                If Trim(sss) = "LINE" Then
                Else
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                End If
            End If
        Next

        ' Five units of space follow the last header field, then a full-width rule. Text_Height
        ' starts at that rule and is moved 5 more below it for the column caption row.
        fx1_Val = fx1_Val + 5            '***************** Border Line   *****************

        Text_Height = fx1_Val


        args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CSng(fx1_Val), CInt(Print_Area), CSng(fx1_Val))
        Text_Height += 5


        ' Detail rows give each column's left and top. Row 0 is read at once, so at least one
        ' visible Grp_Detail row is required. The same row 0 later supplies the LTOL_TAX and
        ' Line_Gap settings.
        SQL_Command = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Detail' AND F_VISIBLE='True'"
        DS_Format_Design = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If
        Detail_Top_Pos = DS_Format_Design.Tables(0).Rows(0).Item("F_TOP").ToString.Trim

        ' Matches the four column names. A column with no design row keeps 0 for both left and
        ' top, so its text lands at the page's left edge.
        For i As Int16 = 0 To DS_Format_Design.Tables(0).Rows.Count - 1
            If DS_Format_Design.Tables(0).Rows(i).Item("F_NAME").ToString.Trim = "TXT_ITEM_TEXT" Then
                TXT_ITEM_TEXT_X_Pos = DS_Format_Design.Tables(0).Rows(i).Item("F_LEFT").ToString.Trim
                TXT_ITEM_TEXT_Y_Pos = DS_Format_Design.Tables(0).Rows(i).Item("F_TOP").ToString.Trim
            End If
            If DS_Format_Design.Tables(0).Rows(i).Item("F_NAME").ToString.Trim = "TXT_QTY_TEXT" Then
                TXT_QTY_TEXT_X_Pos = DS_Format_Design.Tables(0).Rows(i).Item("F_LEFT").ToString.Trim
                TXT_QTY_TEXT_Y_Pos = DS_Format_Design.Tables(0).Rows(i).Item("F_TOP").ToString.Trim
            End If
            If DS_Format_Design.Tables(0).Rows(i).Item("F_NAME").ToString.Trim = "TXT_RATE_TEXT" Then
                TXT_RATE_TEXT_X_Pos = DS_Format_Design.Tables(0).Rows(i).Item("F_LEFT").ToString.Trim
                TXT_RATE_TEXT_Y_Pos = DS_Format_Design.Tables(0).Rows(i).Item("F_TOP").ToString.Trim
            End If
            If DS_Format_Design.Tables(0).Rows(i).Item("F_NAME").ToString.Trim = "TXT_VALUE_TEXT" Then
                TXT_VALUE_TEXT_X_Pos = DS_Format_Design.Tables(0).Rows(i).Item("F_LEFT").ToString.Trim
                TXT_VALUE_TEXT_Y_Pos = DS_Format_Design.Tables(0).Rows(i).Item("F_TOP").ToString.Trim
            End If
        Next


        ' Item positions are moved below the logo exactly as header fields are. TxtTop_Receipt is
        ' 0 and is never changed here, so the next four additions leave the positions unchanged.
        TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + P_HEIGHT + P_Y
        TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + P_HEIGHT + P_Y
        TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + P_HEIGHT + P_Y
        TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + P_HEIGHT + P_Y


        TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + TxtTop_Receipt
        TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + TxtTop_Receipt
        TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + TxtTop_Receipt
        TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + TxtTop_Receipt


        ' A caption containing a slash is treated as two captions, one per language, and prints as
        ' two stacked caption rows. A caption without a slash prints as a single row.
        sss = M_Sub_Proc_Get_Value_From_Text(DS_Format_Design, 0, "TXT_ITEM_TEXT", "F_TEXT")

        If InStr(sss, "/") > 0 Then

            ' Pass 0 prints the part before each slash and pass 1 the part after it. Example:
            ' Item/Article prints Item in the first row and Article in the second. A caption with
            ' no part for the current pass, or a blank part, is skipped in that row. The x
            ' position is whatever fx2_Val holds after M_Proc_Print_Receipt_02, and the y position
            ' is Text_Height.
            For N01 As Int16 = 0 To 1
                sss = M_Sub_Proc_Get_Value_From_Text(DS_Format_Design, 0, "TXT_ITEM_TEXT", "F_TEXT")
                Dim Value_Arr As Array = sss.Split(New [Char]() {"/"c})

                If Not Value_Arr.Length < N01 + 1 Then
                    If Value_Arr(N01).ToString.Trim <> "" Then
                        sss = Value_Arr(N01).ToString.Trim

                        ' Only the item caption has the word TEXT removed before drawing. The
                        ' other three captions print as stored.
                        sss = sss.Replace("TEXT", "")

                        M_Proc_Print_Receipt_02(DS_Format_Design, "TXT_ITEM_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")
                        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, Text_Height, SF)

                    End If
                End If

                ' Start QTY 
                sss = M_Sub_Proc_Get_Value_From_Text(DS_Format_Design, 0, "TXT_QTY_TEXT", "F_TEXT")
                Value_Arr = sss.Split(New [Char]() {"/"c})
                If Not Value_Arr.Length < N01 + 1 Then
                    If Value_Arr(N01).ToString.Trim <> "" Then
                        sss = Value_Arr(N01).ToString.Trim
                        M_Proc_Print_Receipt_02(DS_Format_Design, "TXT_QTY_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")
                        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, Text_Height, SF)
                    End If
                End If


                ' Start Rate
                sss = M_Sub_Proc_Get_Value_From_Text(DS_Format_Design, 0, "TXT_RATE_TEXT", "F_TEXT")
                Value_Arr = sss.Split(New [Char]() {"/"c})
                If Not Value_Arr.Length < N01 + 1 Then
                    If Value_Arr(N01).ToString.Trim <> "" Then
                        sss = Value_Arr(N01).ToString.Trim

                        M_Proc_Print_Receipt_02(DS_Format_Design, "TXT_RATE_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")
                        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, Text_Height, SF)
                    End If
                End If

                ' This gate uses the split of the rate caption, still held in Value_Arr, to decide
                ' whether the value caption is tried in this pass.
                If Value_Arr.Length >= N01 + 1 Then

                    ' Start Value
                    sss = M_Sub_Proc_Get_Value_From_Text(DS_Format_Design, 0, "TXT_VALUE_TEXT", "F_TEXT")
                    Value_Arr = sss.Split(New [Char]() {"/"c})
                    If Not Value_Arr.Length < N01 + 1 Then
                        If Value_Arr(N01).ToString.Trim <> "" Then
                            sss = Value_Arr(N01).ToString.Trim

                            M_Proc_Print_Receipt_02(DS_Format_Design, "TXT_VALUE_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")
                            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, Text_Height, SF)
                        End If
                    End If

                End If
                ' Each caption row advances Text_Height by the measured height of the last text
                ' held in sss, which is usually the value caption.
                Text_Height = Text_Height + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

                ' After the second caption row, the item column positions also move down by one
                ' text height, so the first item line starts below both caption rows.
                If N01 = 1 Then
                    TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                    TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                    TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                    TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If
            Next

        Else
            ' Single-language captions use the design's left positions directly rather than
            ' fx2_Val. The literal assigned first in each group is replaced at once by the stored
            ' caption.
            sss = "ITEM"
            sss = M_Sub_Proc_Get_Value_From_Text(DS_Format_Design, 0, "TXT_ITEM_TEXT", "F_TEXT")
            sss = sss.Replace("TEXT", "")
            M_Proc_Print_Receipt_02(DS_Format_Design, "TXT_ITEM_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_ITEM_TEXT_X_Pos, Text_Height, SF)

            sss = "QTY"
            sss = M_Sub_Proc_Get_Value_From_Text(DS_Format_Design, 0, "TXT_QTY_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(DS_Format_Design, "TXT_QTY_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_QTY_TEXT_X_Pos, Text_Height, SF)

            sss = "RATE"
            sss = M_Sub_Proc_Get_Value_From_Text(DS_Format_Design, 0, "TXT_RATE_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(DS_Format_Design, "TXT_RATE_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_RATE_TEXT_X_Pos, Text_Height, SF)

            sss = "VALUE"
            sss = M_Sub_Proc_Get_Value_From_Text(DS_Format_Design, 0, "TXT_VALUE_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(DS_Format_Design, "TXT_VALUE_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_VALUE_TEXT_X_Pos, Text_Height, SF)
            ' All four captions share one row, so Text_Height advances once, by the height of the
            ' value caption.
            Text_Height = Text_Height + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

        End If

        ' Three units of space, then the rule below the captions. That rule is drawn at a fixed
        ' width of 350, not at Print_Area.
        Text_Height = Text_Height + 3
        Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
        '**********************   Tax   *****************
        args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CInt(Text_Height), 350, CInt(Text_Height))
        '********************************************************************


        Dim sss_Mode As String = ""

        ' Item loop. Each line draws description, quantity, rate and value in their columns, then
        ' continuation text, then optional detail lines. It also accumulates tax totals and the
        ' gross total used by the footer.
        For Row_Index As Int16 = 0 To DS_invoice_Data.Tables(0).Rows.Count - 1


            ' Per-line tax totals are unit tax times quantity. Example: TAX1_RAmt 0.375 with Qty 2
            ' adds 0.75 to NetTax1. Val turns blank values into 0, so untaxed lines add nothing.
            NetTax1 = NetTax1 + (Val(DS_invoice_Data.Tables(0).Rows(Row_Index).Item("TAX1_RAmt").ToString.Trim) * Val(DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Qty").ToString.Trim))
            NetTax2 = NetTax2 + (Val(DS_invoice_Data.Tables(0).Rows(Row_Index).Item("TAX2_RAmt").ToString.Trim) * Val(DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Qty").ToString.Trim))

            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_ITEM_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")

            sss = DS_invoice_Data.Tables(0).Rows(Row_Index).Item("ITEM_desc").ToString.Trim

            sss_Mode = DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Product_Mode").ToString.Trim

            ' Descriptions at or above the per-line limit are split. Example: with a limit of 20,
            ' a 25-character description prints 20 characters, then the remaining 5 on a
            ' continuation line. One of exactly 20 characters gives an empty continuation, which
            ' is not printed. sss is already trimmed, so Trim.Length equals its length.
            If Val(sss.Trim.Length) >= M_Max_Item_Desc_Charactors_In_Line Then

                Str_Value = sss.Substring(0, M_Max_Item_Desc_Charactors_In_Line)
                Str_Desc = sss.Substring(M_Max_Item_Desc_Charactors_In_Line, sss.Trim.Length - M_Max_Item_Desc_Charactors_In_Line)


                ' Modifier lines are indented with three non-breaking spaces and an asterisk, on
                ' both the first part and the continuation.
                If sss_Mode = "Modifier" Then
                    Str_Value = ChrW(160) & ChrW(160) & ChrW(160) & "*" & Str_Value
                    Str_Desc = ChrW(160) & ChrW(160) & ChrW(160) & "*" & Str_Desc
                End If

                ' Combo components are marked the same way: Single mode with a ComboId above 0.
                ' The test runs only when a ComboID column is found at a column index above zero.
                If DS_invoice_Data.Tables(0).Columns.IndexOf("ComboID") > 0 Then
                    If sss_Mode = "Single" And Val(DS_invoice_Data.Tables(0).Rows(Row_Index).Item("ComboId")) > 0 Then
                        Str_Value = ChrW(160) & ChrW(160) & ChrW(160) & "*" & Str_Value
                        Str_Desc = ChrW(160) & ChrW(160) & ChrW(160) & "*" & Str_Desc
                    End If
                End If

            Else

                Str_Value = sss.Substring(0, sss.Trim.Length)
                Str_Desc = ""
                If sss_Mode = "Modifier" Then
                    Str_Value = ChrW(160) & ChrW(160) & ChrW(160) & "*" & Str_Value
                End If
                If DS_invoice_Data.Tables(0).Columns.IndexOf("ComboID") > 0 Then
                    If sss_Mode = "Single" And Val(DS_invoice_Data.Tables(0).Rows(Row_Index).Item("ComboId")) > 0 Then
                        Str_Value = ChrW(160) & ChrW(160) & ChrW(160) & "*" & Str_Value
                    End If
                End If

            End If


            ' Size_For_Item tracks the tallest of the four cells on this row. All columns then
            ' advance by that one height and stay level on the next row.
            args.Graphics.DrawString(Str_Value, ff_Student_Font, SolidBrush, TXT_ITEM_TEXT_X_Pos, TXT_ITEM_TEXT_Y_Pos, SF)

            Size_For_Item = args.Graphics.MeasureString(Str_Value, ff_Student_Font)

            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_QTY_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")

            sss = DS_invoice_Data.Tables(0).Rows(Row_Index).Item("QTY").ToString.Trim
            ' Quantity is shown with the company's quantity decimals when that setting is above 0.
            ' Modifier lines show a single space instead of a quantity.
            If Val(M_Company_Data.Qty_Decimal) > 0 Then
                sss = FormatNumber(sss, M_Company_Data.Qty_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If
            If sss_Mode = "Modifier" Then sss = " "

            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_QTY_TEXT_X_Pos, TXT_QTY_TEXT_Y_Pos, SF)
            Size_For_Desc_Othe_Language = args.Graphics.MeasureString(sss, ff_Student_Font)

            If Val(Size_For_Desc_Othe_Language.Height.ToString.Trim) > Val(Size_For_Item.Height.ToString.Trim) Then
                Size_For_Item = Size_For_Desc_Othe_Language
            End If

            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_RATE_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")

            ' Each of the three Tax_Price_Mode branches takes RATE as stored. The only change to
            ' the shown rate is the company rate-decimal formatting on the next line.
            If DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Tax_Price_Mode").ToString.Trim = "Inclusive" Then

                sss = DS_invoice_Data.Tables(0).Rows(Row_Index).Item("RATE").ToString.Trim

            ElseIf DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Tax_Price_Mode").ToString.Trim = "NA" Then
                sss = DS_invoice_Data.Tables(0).Rows(Row_Index).Item("RATE").ToString.Trim
            Else
                sss = DS_invoice_Data.Tables(0).Rows(Row_Index).Item("RATE").ToString.Trim
            End If

            If Val(M_Company_Data.Rate_Decimal) > 0 Then sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)

            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_RATE_TEXT_X_Pos, TXT_RATE_TEXT_Y_Pos, SF)

            Size_For_Desc_Othe_Language = args.Graphics.MeasureString(sss, ff_Student_Font)

            If Val(Size_For_Desc_Othe_Language.Height.ToString.Trim) > Val(Size_For_Item.Height.ToString.Trim) Then
                Size_For_Item = Size_For_Desc_Othe_Language
            End If
            ' Line value is QTY times RATE, multiplied from their text forms through implicit
            ' numeric conversion. Example: 2 × 7.50 = 15. All three price modes compute it the
            ' same way. The sum of these values becomes the printed gross amount.
            If DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Tax_Price_Mode").ToString.Trim = "Inclusive" Then

                Qty_Item_Tax_Value_Exclusive = (DS_invoice_Data.Tables(0).Rows(Row_Index).Item("QTY").ToString.Trim * DS_invoice_Data.Tables(0).Rows(Row_Index).Item("RATE").ToString.Trim)

            ElseIf DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Tax_Price_Mode").ToString.Trim = "NA" Then
                Qty_Item_Tax_Value_Exclusive = (DS_invoice_Data.Tables(0).Rows(Row_Index).Item("QTY").ToString.Trim * DS_invoice_Data.Tables(0).Rows(Row_Index).Item("RATE").ToString.Trim)

            Else
                Qty_Item_Tax_Value_Exclusive = (DS_invoice_Data.Tables(0).Rows(Row_Index).Item("QTY").ToString.Trim * DS_invoice_Data.Tables(0).Rows(Row_Index).Item("RATE").ToString.Trim)

            End If
            Val_for_Gross_Total_Value = Val_for_Gross_Total_Value + Qty_Item_Tax_Value_Exclusive

            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_VALUE_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")


            ' The line value prints unformatted unless a rate-decimal setting above 0 is
            ' configured. With 2 decimals, 15 prints as 15.00.
            sss = Qty_Item_Tax_Value_Exclusive.ToString
            If Val(M_Company_Data.Rate_Decimal) > 0 Then sss = FormatNumber(Qty_Item_Tax_Value_Exclusive, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)

            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_VALUE_TEXT_X_Pos, TXT_VALUE_TEXT_Y_Pos, SF)

            Size_For_Desc_Othe_Language = args.Graphics.MeasureString(sss, ff_Student_Font)

            If Val(Size_For_Desc_Othe_Language.Height.ToString.Trim) > Val(Size_For_Item.Height.ToString.Trim) Then
                Size_For_Item = Size_For_Desc_Othe_Language
            End If

            ' Advances all four column cursors together by the tallest cell of this row, keeping
            ' the next row aligned across columns.
            TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
            TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
            TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
            TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)


            ' Prints the continuation of a long description under the item column and moves all
            ' four columns down by its height. The blank quantity, rate and value cells keep the
            ' following row aligned.
            If Str_Desc.Trim <> "" Then
                M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_ITEM_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")

                args.Graphics.DrawString(Str_Desc, ff_Student_Font, SolidBrush, TXT_ITEM_TEXT_X_Pos, TXT_ITEM_TEXT_Y_Pos, SF)

                Size_For_Item = args.Graphics.MeasureString(Str_Desc, ff_Student_Font)

                TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)

            End If
            ' The second-language description, when present, gets its own line under the item
            ' column.
            sss = DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Desc_other_Language").ToString.Trim
            If sss.Trim <> "" Then

                M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_ITEM_TEXT", ff_Student_Font, fx1_Val, fx2_Val, SolidBrush, SF, "")

                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_ITEM_TEXT_X_Pos, TXT_ITEM_TEXT_Y_Pos, SF)

                Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
            End If

            '****************************************     Start SP, Name In Case of Rent A Car    ***************************************************


            If DS_invoice_Data.Tables(0).Rows(Row_Index).Item("ServiceProviderName").ToString.Trim <> "" Then
                ' A service-provider line is added when the row names one. StringFormat flags are
                ' cleared before drawing, so this line never inherits right-to-left flow.
                sss = "SP. : " & DS_invoice_Data.Tables(0).Rows(Row_Index).Item("ServiceProviderName").ToString.Trim
                SF.FormatFlags = 0


                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_ITEM_TEXT_X_Pos, TXT_ITEM_TEXT_Y_Pos, SF)

                Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
            End If

            ' Start Taxable Value
            If DS_Format_Design.Tables(0).Rows(0).Item("LTOL_TAX").ToString.Trim = "Yes" Then
                ' Per-line taxable detail is printed when the first detail design row has LTOL_TAX
                ' set to Yes and the line carries a tax1 amount. Example: Rate_WOT 10, Qty 2, tax1
                ' 5 and tax1_RAmt 0.5, with 2 rate decimals, give Taxable : 20 VAT @ 5    1.00.
                If Val(DS_invoice_Data.Tables(0).Rows(Row_Index).Item("tax1_Ramt")) > 0 Then
                    sss = "Taxable : " & Math.Round((DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Rate_WOT") * DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Qty")), 3) & " VAT @ " & FormatNumber(DS_invoice_Data.Tables(0).Rows(Row_Index).Item("tax1").ToString.Trim, 0, TriState.True, TriState.UseDefault, TriState.UseDefault) & "    " & FormatNumber((DS_invoice_Data.Tables(0).Rows(Row_Index).Item("tax1_RAmt").ToString.Trim * DS_invoice_Data.Tables(0).Rows(Row_Index).Item("Qty").ToString.Trim), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    SF.FormatFlags = 0


                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, TXT_ITEM_TEXT_X_Pos, TXT_ITEM_TEXT_Y_Pos, SF)

                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                    TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                    TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                    TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                End If
            End If
            ' The discount detail line is left out for the tag value tested here. For other tags,
            ' it follows the existing rule on when Rate and Org_Rate differ.
            If M_Company_Data.Tag.Trim <> "AFRICANA" Then
                If Val(DS_invoice_Data.Tables(0)(Row_Index).Item("Rate").ToString.Trim) <> Val(DS_invoice_Data.Tables(0)(Row_Index).Item("Org_Rate").ToString.Trim) AndAlso Val(DS_invoice_Data.Tables(0)(Row_Index).Item("Org_Rate").ToString.Trim) <> 0 Then
                    ' Discount percent is 1 - Rate / Org_Rate, rounded to five places, times 100.
                    ' Example: rate 90 against 100 prints " Disc.10%". It shows only when the two
                    ' rates differ and the original rate is not zero.
                    sss = " Disc." & Math.Round((1 - (Val(DS_invoice_Data.Tables(0)(Row_Index).Item("Rate").ToString.Trim) / Val(DS_invoice_Data.Tables(0)(Row_Index).Item("Org_Rate").ToString.Trim))), 5) * 100 & "%"
                    ' Appends the original rate, formatted with the company rate decimals.
                    ' Example: Org_Rate 100 with 2 decimals gives Disc.10% @ Rate : 100.00, drawn
                    ' at a fixed x of 5.
                    sss = sss & " @ Rate : " & FormatNumber((DS_invoice_Data.Tables(0)(Row_Index).Item("Org_Rate").ToString.Trim), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    SF.FormatFlags = 0


                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, TXT_ITEM_TEXT_Y_Pos, SF)

                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                    TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                    TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                    TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + Val(Size_For_Item.Height.ToString.Trim)
                End If
            End If


            ' Set Gap Between Lines in ITEMS
            If DS_invoice_Data.Tables(0).Rows.Count <> Row_Index + 1 Then

                ' Extra spacing from Line_Gap goes between items but not after the last one, as
                ' the row test above ensures. It applies only when the column exists, is not null
                ' and is above 0. Example: a gap of 4 with three items adds 8 units in total.
                If DS_Format_Design.Tables(0).Columns.IndexOf("Line_Gap") >= 0 Then
                    If Not IsDBNull(DS_Format_Design.Tables(0)(0).Item("Line_Gap")) Then
                        If Val(DS_Format_Design.Tables(0)(0).Item("Line_Gap").ToString) > 0 Then

                            TXT_ITEM_TEXT_Y_Pos = TXT_ITEM_TEXT_Y_Pos + Val(DS_Format_Design.Tables(0)(0).Item("Line_Gap").ToString)
                            TXT_QTY_TEXT_Y_Pos = TXT_QTY_TEXT_Y_Pos + Val(DS_Format_Design.Tables(0)(0).Item("Line_Gap").ToString)
                            TXT_RATE_TEXT_Y_Pos = TXT_RATE_TEXT_Y_Pos + Val(DS_Format_Design.Tables(0)(0).Item("Line_Gap").ToString)
                            TXT_VALUE_TEXT_Y_Pos = TXT_VALUE_TEXT_Y_Pos + Val(DS_Format_Design.Tables(0)(0).Item("Line_Gap").ToString)
                        End If
                    End If
                End If
            End If

        Next
        ' Footer captions and values come from the visible Grp_Footer rows. Row 0 of this set also
        ' carries the Amt_WO_TAX_For_In_Method and TAX_BreakUp_Requred switches read below.
        SQL_Command = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' order by F_TOP"
        DS_Format_Design = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If
        ' The footer starts below whichever column ended lowest. Example: item column at 240 and
        ' value column at 252 start the footer at 252.
        fx1_Val = TXT_ITEM_TEXT_Y_Pos
        If fx1_Val < TXT_QTY_TEXT_Y_Pos Then fx1_Val = TXT_QTY_TEXT_Y_Pos
        If fx1_Val < TXT_RATE_TEXT_Y_Pos Then fx1_Val = TXT_RATE_TEXT_Y_Pos
        If fx1_Val < TXT_VALUE_TEXT_Y_Pos Then fx1_Val = TXT_VALUE_TEXT_Y_Pos

        ' Full-width rule under the items. fx1_Val then moves 1 unit down and becomes the running
        ' y for every later footer block.
        args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CSng(fx1_Val), CInt(Print_Area), CSng(fx1_Val))
        fx1_Val = fx1_Val + 1

        ' Footer lookups pass the literal 00 in place of fx1_Val, so they cannot move the running
        ' y. Only the x in fx2_Val and the caption text in sss are taken from the call.
        M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_GROSSAMT_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
        ' For the LEBANON company tag, a currency suffix is added to the caption. The value below
        ' gets it as well, but without a leading space.
        If M_Company_Data.Tag.ToUpper.Trim = "LEBANON" Then
            sss = sss & " LL"
        End If


        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

        M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_GROSSAMT_VALUE", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss_card_value)

        ' The printed gross is the sum of the line values computed in the item loop, formatted
        ' with the company rate decimals when that setting is above 0.
        sss = Val_for_Gross_Total_Value.ToString
        If Val(M_Company_Data.Rate_Decimal) > 0 Then

            sss = FormatNumber(Val_for_Gross_Total_Value, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
        End If

        If M_Company_Data.Tag.ToUpper.Trim = "LEBANON" Then
            sss = sss.ToString & "LL "
        End If
        ' When the footer design asks for the amount without tax, that amount replaces the
        ' computed gross. The discount is added back when one exists. Example: INV_Amount_WO_TAX
        ' 85.71 plus discount 10 prints 95.71.
        If DS_Format_Design.Tables(0).Rows(0).Item("Amt_WO_TAX_For_In_Method").ToString.Trim = "Yes" Then


            If Val(DS_invoice_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim) = 0 Then
                sss = FormatNumber(DS_invoice_Data.Tables(0).Rows(0).Item("INV_Amount_WO_TAX").ToString.Trim, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            Else
                sss = FormatNumber((DS_invoice_Data.Tables(0).Rows(0).Item("INV_Amount_WO_TAX") + DS_invoice_Data.Tables(0).Rows(0).Item("Discount_Amount")), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If
        End If

        ' Gross caption and value share one y. The row advances by the value's measured height
        ' only.
        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

        fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)

        ' The discount row appears only for a non-zero discount. The percentage is appended when
        ' Disc_Per has text. Example: Disc_Per 10 gives a caption ending in (10%).
        If Not Val(DS_invoice_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim) = 0 Then

            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_DISCAMT_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
            If DS_invoice_Data.Tables(0).Rows(0).Item("Disc_Per").ToString.Trim <> "" Then
                sss = sss & " (" & DS_invoice_Data.Tables(0).Rows(0).Item("Disc_Per").ToString.Trim & "%)"
            End If

            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_DISCAMT_VALUE", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss_card_value)
            sss = Val(DS_invoice_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim).ToString
            If Val(M_Company_Data.Rate_Decimal) > 0 Then

                sss = FormatNumber(Val(DS_invoice_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            End If
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

            Size_For_Desc_Othe_Language = args.Graphics.MeasureString(sss, ff_Student_Font)

            ' The discount row advances by the taller of its caption and value.
            If Val(Size_For_Item.Height.ToString.Trim) < Val(Size_For_Desc_Othe_Language.Height.ToString.Trim) Then
                Size_For_Item = Size_For_Desc_Othe_Language
            End If

            fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)
            ' Amount after discount is gross minus discount. Example: 100 − 10 = 90. Without a
            ' discount it equals the gross.
            INV_Value = Val_for_Gross_Total_Value - Val(DS_invoice_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim)
        Else
            INV_Value = Val_for_Gross_Total_Value
        End If


        Dim TXT As Font
        ' The first tax row prints only for a non-zero NetTax1 and is captioned with Tax01_Name.
        ' The VAT AMOUNT literal assigned just before is replaced at once.
        If Not Val(NetTax1) = 0 Then
            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_VAT_VALUE_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
            ' TXT saves ff_Student_Font after the VAT caption lookup and puts it back after the
            ' gross-caption lookup. The caption is therefore drawn with the font held after the
            ' first of the two calls.
            TXT = ff_Student_Font
            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_GROSSAMT_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)


            sss = "VAT AMOUNT"
            sss = Tax01_Name


            ff_Student_Font = TXT

            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_VAT_VALUE_VALUE", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
            ' Same save-and-restore for the value: the font held after the VAT value lookup is
            ' kept across the gross-value lookup that supplies the position.
            TXT = ff_Student_Font

            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_GROSSAMT_VALUE", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss_card_value)

            ff_Student_Font = TXT

            ' Tax total formatted with the company rate decimals. Example: NetTax1 4.5 with 2
            ' decimals prints 4.50.
            sss = NetTax1.ToString
            If Val(M_Company_Data.Rate_Decimal) > 0 Then sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)

            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)
        End If
        ' The second tax row mirrors the first, using NetTax2 and Tax02_Name, with no font
        ' save-and-restore.
        If Not Val(NetTax2) = 0 Then
            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_GROSSAMT_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)

            sss = "VAT AMOUNT"
            sss = Tax02_Name

            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_GROSSAMT_VALUE", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss_card_value)
            sss = NetTax2.ToString
            If Val(M_Company_Data.Rate_Decimal) > 0 Then sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)
        End If

        M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_NETAMT_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)

        If M_Company_Data.Tag.ToUpper.Trim = "LEBANON" Then
            sss = sss & " LL"
        End If

        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

        M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_NETAMT_VALUE", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss_card_value)

        ' Net amount depends on the first row's price mode. Inclusive prices already contain tax,
        ' so net is the amount after discount. Otherwise both tax totals are added. Example: gross
        ' 100, discount 10 and tax 4.5 give 90 when inclusive and 94.5 otherwise.
        If DS_invoice_Data.Tables(0).Rows(0).Item("TAX_Price_Mode").ToString.Trim = "Inclusive" Then

            sss = INV_Value.ToString
        Else
            Disc_Value = INV_Value + NetTax1 + NetTax2
            sss = Disc_Value.ToString
        End If

        If Val(M_Company_Data.Rate_Decimal) > 0 Then
            sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
        End If

        If M_Company_Data.Tag.ToUpper.Trim = "LEBANON" Then
            sss = sss & "LL"
        End If

        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

        fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)

        ' These eight values serve as column x positions and running totals, first in the tax
        ' breakup and later in the tip table.
        Dim row_FAX_UL_Query_A As Int16 = 0
        Dim row_FAX_UL_Query_B As Int16 = 0
        Dim row_FAX_UL_Query_C As Int16 = 0

        Dim row_FAX_UL_Query_D As Double = 0

        Dim row_FAX_UL_Query_E As Double = 0
        Dim row_FAX_UL_Query_F As Double = 0
        Dim row_FAX_UL_Query_G As Double = 0

        Dim row_FAX_UL_Query_H As Int16 = 0

        ' The tax breakup is skipped for the tag value tested here. Otherwise it is considered
        ' only when the first row's price mode is Inclusive or Exclusive and the footer design
        ' sets TAX_BreakUp_Requred to Yes.
        If M_Company_Data.Tag = "AFRICANA" Then

        Else
            If DS_invoice_Data.Tables(0).Rows(0).Item("Tax_Price_Mode").ToString.Trim = "Inclusive" Or
                               DS_invoice_Data.Tables(0).Rows(0).Item("Tax_Price_Mode").ToString.Trim = "Exclusive" Then
                ' Start Tax BreakUp
                If DS_Format_Design.Tables(0).Rows(0).Item("TAX_BreakUp_Requred").ToString.Trim = "Yes" Then
                    ' Switches the shared font to Arial 9. Every later block that draws with
                    ' ff_Student_Font keeps this font until it is replaced again.
                    ff_Student_Font = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
                    ' From here the shared StringFormat draws right to left. The flag is
                    ' cleared again once the tax breakup block ends, before footer lines, notes
                    ' and customer details.
                    SF.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    ' The breakup data set supplies one row per tax band. It is read through the
                    ' columns TAX1PER, TaxableAmt, Tax01Amount, TotalAmount, TAX2PER and
                    ' Tax02Amount. With no rows, nothing is drawn for the breakup.
                    DS_Taxable_Caption = Create_DataSet_FOR_TAX_BreakUp(XXX_Invoice_No, True)
                    If DS_Taxable_Caption.Tables(0).Rows.Count > 0 Then
                        ' The breakup's top and bottom rules run to fx2_Val + Print_Area, so their
                        ' length depends on the x left by the last lookup.
                        fx1_Val = fx1_Val + 10

                        args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CSng(fx1_Val), CSng(fx2_Val + Print_Area), CSng(fx1_Val))
                        fx1_Val = fx1_Val + 1

                        row_FAX_UL_Query_A = 50

                        fx2_Val = 0
                        sss = ""
                        ' Each breakup caption takes its x and text from the design lookup. If the
                        ' lookup leaves the text empty, built-in captions are used: the
                        ' tax-percent caption at its own measured width, Taxable Amt at 150 and
                        ' the tax caption at 250.
                        M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAX_PER_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                        If sss.Trim = "" Then
                            sss = "TAX(%)"
                            row_FAX_UL_Query_A = Val(args.Graphics.MeasureString(sss, ff_Student_Font).Width.ToString)

                            fx2_Val = row_FAX_UL_Query_A

                        End If

                        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

                        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                        row_FAX_UL_Query_A = Val(args.Graphics.MeasureString(sss, ff_Student_Font).Width.ToString)
                        sss = ".Taxable Amt"
                        row_FAX_UL_Query_B = row_FAX_UL_Query_A + 50

                        row_FAX_UL_Query_B = 150

                        fx2_Val = 0
                        sss = ""
                        M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAXBLE_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                        If sss = "" Then
                            sss = "Taxable Amt"
                            fx2_Val = 150
                        End If

                        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                        row_FAX_UL_Query_B = Val(args.Graphics.MeasureString(sss, ff_Student_Font).Width.ToString)
                        row_FAX_UL_Query_C = row_FAX_UL_Query_B + 50


                        row_FAX_UL_Query_C = 250

                        fx2_Val = 0
                        sss = ""
                        M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAX_AMOUNT_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                        If sss = "" Then
                            fx2_Val = 250

                            sss = ".Tax Amt"
                        End If
                        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                        row_FAX_UL_Query_C = Val(args.Graphics.MeasureString(sss, ff_Student_Font).Width.ToString)

                        ' The total-after-tax caption has no built-in default. It is drawn with
                        ' whatever text and x the lookup leaves. The caption row then advances by
                        ' that caption's height.
                        M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TOTALAFTAX_TEXT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                        row_FAX_UL_Query_C = Val(args.Graphics.MeasureString(sss, ff_Student_Font).Width.ToString)
                        fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

                        args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CSng(fx1_Val), CSng(fx2_Val + Print_Area), CSng(fx1_Val))

                        fx1_Val = fx1_Val + 5

                        ' Resets the default column x values to 50, 150 and 250 and clears the
                        ' four totals before the band rows: taxable in D, first tax in E, second
                        ' tax in F and total in G.
                        row_FAX_UL_Query_A = 50
                        row_FAX_UL_Query_B = 150
                        row_FAX_UL_Query_C = 250

                        row_FAX_UL_Query_D = 0
                        row_FAX_UL_Query_E = 0
                        row_FAX_UL_Query_F = 0
                        row_FAX_UL_Query_G = 0


                        ' Each band prints rate, taxable amount and tax amount. Each cell uses the
                        ' design position when the lookup gives a non-zero x, otherwise the column
                        ' default. The total column prints only when its lookup gives a non-zero
                        ' x. Rates show 2 decimals, and for TAX_Country INDIA the tax name
                        ' follows. Example: 5 becomes 5.00 followed by the name in brackets.
                        For i As Int16 = 0 To DS_Taxable_Caption.Tables(0).Rows.Count - 1

                            fx2_Val = 0
                            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAX_PER_RATE", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                            sss = DS_Taxable_Caption.Tables(0).Rows(i).Item("TAX1PER").ToString.Trim
                            sss = FormatNumber(sss, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            If M_Company_Data.TAX_Country.Trim = "INDIA" Then
                                sss = sss & "(" & Tax01_Name & ")"
                            End If
                            If fx2_Val = 0 Then fx2_Val = row_FAX_UL_Query_A
                            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)


                            fx2_Val = 0
                            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAXBLE_AMOUNT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                            ' CDbl converts the text form of each amount, so a blank value raises
                            ' an exception instead of counting as 0. Example: two bands with 100
                            ' and 50 bring the taxable total to 150.
                            row_FAX_UL_Query_D = row_FAX_UL_Query_D + CDbl(DS_Taxable_Caption.Tables(0).Rows(i).Item("TaxableAmt").ToString.Trim)
                            sss = DS_Taxable_Caption.Tables(0).Rows(i).Item("TaxableAmt").ToString.Trim
                            sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            If fx2_Val = 0 Then fx2_Val = row_FAX_UL_Query_B

                            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

                            fx2_Val = 0

                            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAX_AMOUNT_AMOUNT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)


                            row_FAX_UL_Query_E = row_FAX_UL_Query_E + CDbl(DS_Taxable_Caption.Tables(0).Rows(i).Item("Tax01Amount").ToString.Trim)
                            sss = DS_Taxable_Caption.Tables(0).Rows(i).Item("Tax01Amount").ToString.Trim
                            sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            If fx2_Val = 0 Then fx2_Val = row_FAX_UL_Query_C
                            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                            fx2_Val = 0
                            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TOTALAFTAX_AMOUNT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)

                            If Not fx2_Val = 0 Then
                                row_FAX_UL_Query_G = row_FAX_UL_Query_G + CDbl(DS_Taxable_Caption.Tables(0).Rows(i).Item("TotalAmount").ToString.Trim)
                                sss = DS_Taxable_Caption.Tables(0).Rows(i).Item("TotalAmount").ToString.Trim
                                sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                            End If
                            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                            fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)

                            ' A band with a second tax rate gets a second line. It repeats the
                            ' same taxable amount, shows the second tax, and adds to the
                            ' second-tax total.
                            If Val(DS_Taxable_Caption.Tables(0).Rows(i).Item("TAX2PER").ToString.Trim) > 0 Then
                                fx2_Val = 0
                                M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAX_PER_RATE", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                                sss = DS_Taxable_Caption.Tables(0).Rows(i).Item("TAX2PER").ToString.Trim
                                sss = FormatNumber(sss, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                If M_Company_Data.TAX_Country.Trim = "INDIA" Then
                                    sss = sss & "(" & Tax02_Name & ")"
                                End If
                                If fx2_Val = 0 Then fx2_Val = row_FAX_UL_Query_A
                                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)


                                row_FAX_UL_Query_F = row_FAX_UL_Query_F + CDbl(DS_Taxable_Caption.Tables(0).Rows(i).Item("Tax02Amount").ToString.Trim)
                                fx2_Val = 0
                                M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAXBLE_AMOUNT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                                sss = DS_Taxable_Caption.Tables(0).Rows(i).Item("TaxableAmt").ToString.Trim
                                sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                If fx2_Val = 0 Then fx2_Val = row_FAX_UL_Query_B


                                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)

                                fx2_Val = 0
                                M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAX_AMOUNT_AMOUNT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                                sss = DS_Taxable_Caption.Tables(0).Rows(i).Item("Tax02Amount").ToString.Trim
                                sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                If fx2_Val = 0 Then fx2_Val = row_FAX_UL_Query_C
                                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                                Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                                fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)

                            End If

                        Next

                        args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CSng(fx1_Val), CSng(fx2_Val + Print_Area), CSng(fx1_Val))
                        fx1_Val = fx1_Val + 5
                        ' A totals line is added only with more than one band, since a single
                        ' band's figures already are its totals. Each total's x is whatever the
                        ' matching lookup leaves in fx2_Val, with no default fallback.
                        If DS_Taxable_Caption.Tables(0).Rows.Count > 1 Then
                            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAXBLE_AMOUNT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                            sss = row_FAX_UL_Query_D
                            sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)


                            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TAX_AMOUNT_AMOUNT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                            sss = row_FAX_UL_Query_E
                            sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)


                            M_Proc_Print_Invoice_02(DS_Format_Design, "TXT_TOTALAFTAX_AMOUNT", ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)
                            sss = row_FAX_UL_Query_G
                            sss = FormatNumber(sss, M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                            fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)
                        End If
                    End If
                End If

            End If
            SF.FormatFlags = 0
            DS_Taxable_Caption.Dispose()
            DS_Taxable_Caption = Nothing
        End If


        ' Footer text lines are the visible footer rows whose name contains Txt_Footer_Line, in
        ' F_TOP order. A LINE entry draws a rule, any other text is drawn, and each row then
        ' advances by its measured height.
        SQL_Command = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' and F_NAME LIKE '%Txt_Footer_Line%' order by F_TOP"
        DS_Format_Design = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If
        For i As Int16 = 0 To DS_Format_Design.Tables(0).Rows.Count - 1

            M_Proc_Print_Invoice_02(DS_Format_Design, DS_Format_Design.Tables(0).Rows(i).Item("F_NAME").ToString.Trim, ff_Student_Font, 00, fx2_Val, SolidBrush, SF, sss)

            If Trim(sss) <> "" Then
                If Trim(sss) = "LINE" Then
                    args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CSng(fx1_Val), CInt(fx2_Val + Print_Area), CSng(fx1_Val))

                    Text_Height = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                Else
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                End If
            End If

            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)
        Next
        ' A bill note up to 30 characters prints on one line after an Rf. label. When
        ' Get_Bill_Notes returns text, that text replaces the label. The note is drawn in bold
        ' Arial 9, but the advance uses the height measured with ff_Student_Font.
        If DS_invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim <> "" Then
            Dim Lang_Other_Text As String = Get_Bill_Notes()
            If DS_invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim.Length <= 30 Then
                sss = "Rf. : " & DS_invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim
                If Lang_Other_Text.Trim <> "" Then
                    sss = sss.Replace("Rf. : ", Lang_Other_Text & " : ")
                End If
                Dim Font_Bill_Note As New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                args.Graphics.DrawString(sss, Font_Bill_Note, SolidBrush, fx2_Val, fx1_Val, SF)

                Size_For_Item = args.Graphics.MeasureString(sss, Font_Bill_Note)

                fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
            Else
                Dim Font_Bill_Note As New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                ' Longer notes wrap into 30-character pieces starting at positions 1, 31, 61 and
                ' so on up to 271, so at most 300 characters print. The loop stops at the first
                ' blank piece. Example: a 45-character note prints 30 characters with the label,
                ' then 15.
                For i As Integer = 1 To 300 Step 30
                    If i = 1 Then
                        sss = "Rf. : " & Mid(DS_invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim, i, 30)
                        If Lang_Other_Text.Trim <> "" Then
                            sss = sss.Replace("Rf. : ", Lang_Other_Text & " : ")
                        End If
                    Else
                        sss = Mid(DS_invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim, i, 30)
                    End If
                    If sss.Trim = "" Then Exit For

                    args.Graphics.DrawString(sss, Font_Bill_Note, SolidBrush, fx2_Val, fx1_Val, SF)

                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                Next

            End If
        End If

        ' Set once an alternate address record is found. The address lines below then take their
        ' values from that record instead of the customer master.
        Dim My_Bool_1 As Boolean = False

        '________________________________________________________________________________
        ' Caller Info
        '________________________________________________________________________________

        Dim ReferenceNo As String = ""
        Dim Building As String = ""
        Dim Street As String = ""
        Dim Area As String = ""
        Dim Landmark As String = ""

        ' Finds an alternate delivery address in two steps. The invoice reference gives an
        ' Add_Record_ID, and that ID with CustomerID selects five address fields in
        ' FI_Caller_Master_Additional_Add.
        SQL_Command = "select Add_Record_ID from FI_Additional_Cust_Add where ref_no=" & DS_invoice_Data.Tables(0).Rows(0).Item("Ref_No")
        DS_Additional = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If

        If Not DS_Additional Is Nothing Then
            If DS_Additional.Tables(0).Rows.Count > 0 Then
                SQL_Command = "select Addl1,Addl2,Addl3,Addl4,Addl5 from FI_Caller_Master_Additional_Add where CallerIDNumber=" & DS_invoice_Data.Tables(0).Rows(0).Item("CustomerID") & " and RecordID=" & DS_Additional.Tables(0).Rows(0).Item("Add_Record_ID").ToString.Trim
                DS_Additional = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)
                If Trim(K_Varchar) <> "" Then
                    Throw New Exception(K_Varchar)
                End If

                If Not DS_Additional Is Nothing Then
                    If DS_Additional.Tables(0).Rows.Count > 0 Then

                        My_Bool_1 = True
                        ReferenceNo = DS_Additional.Tables(0).Rows(0).Item("Addl1").ToString.Trim
                        Building = DS_Additional.Tables(0).Rows(0).Item("Addl2").ToString.Trim
                        Street = DS_Additional.Tables(0).Rows(0).Item("Addl3").ToString.Trim
                        Area = DS_Additional.Tables(0).Rows(0).Item("Addl4").ToString.Trim
                        Landmark = DS_Additional.Tables(0).Rows(0).Item("Addl5").ToString.Trim

                    End If
                End If
            End If
        End If


        ' The customer master row decides the layout of the rest of this section. A found customer
        ' gets a full details block. Otherwise only the driver name and, when the invoice has a
        ' TRN, a cash-customer block are printed.
        SQL_Command = "select * from FI_Caller_Master where CallerIDNumber=" & DS_invoice_Data.Tables(0).Rows(0).Item("CustomerID")
        DS_Caller_Master = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If
        If Trim(K_Varchar) = "" Then
            If DS_Caller_Master.Tables(0).Rows.Count > 0 Then

                ' The details block switches to bold Arial 9, draws a rule, and adds a blank
                ' spacer line before the driver or therapist line and the Customer Details
                ' heading.
                ff_Student_Font = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CSng(fx1_Val), CInt(fx2_Val + Print_Area), CSng(fx1_Val))
                fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

                sss = " "
                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

                ' Driver Name
                If Trim(DS_invoice_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim) <> "" Then
                    ' For a Spa business type, the driver name field is labelled as the therapy.
                    If M_Company_Data.Type_Of_Business = "Spa" Then
                        sss = "Therapy : " & DS_invoice_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim
                    Else
                        sss = "Driver Nm : " & DS_invoice_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim
                    End If
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If

                sss = "Customer Details"
                If Trim(sss) <> "" Then

                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If

                ' The full name joins first, middle and last names with single spaces, skipping
                ' blank parts, so a missing middle name leaves no double space.
                Dim strname As String = ""
                Dim font_Address As New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                If DS_Caller_Master.Tables(0).Rows(0).Item("FName").ToString.Trim <> "" Then
                    strname = DS_Caller_Master.Tables(0).Rows(0).Item("FName").ToString.Trim
                End If
                If DS_Caller_Master.Tables(0).Rows(0).Item("MName").ToString.Trim <> "" Then
                    strname = strname & " " & DS_Caller_Master.Tables(0).Rows(0).Item("MName").ToString.Trim
                End If
                If DS_Caller_Master.Tables(0).Rows(0).Item("LName").ToString.Trim <> "" Then
                    strname = strname & " " & DS_Caller_Master.Tables(0).Rows(0).Item("LName").ToString.Trim
                End If

                If strname.Trim <> "" Then
                    sss = "Name : " & strname
                    args.Graphics.DrawString(sss, font_Address, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, font_Address)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If

                ' TRN and contact number lines are printed only when they have text. Each is
                ' prefixed with its own fixed label.
                sss = DS_Caller_Master.Tables(0).Rows(0).Item("TRN").ToString.Trim
                If sss.Trim <> "" Then
                    sss = "TRN : " & sss
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If
                sss = DS_Caller_Master.Tables(0).Rows(0).Item("CallerID").ToString.Trim
                If sss.Trim <> "" Then
                    sss = "Contact No: " & sss
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If
                ' Each address line uses the master's field unless an alternate record was found.
                ' In that case the alternate value is used even when it is blank, which hides the
                ' master value. A matching caption with a non-empty F_Value prefixes the line.
                ' Example: a caption of Flat with value 12 prints Flat : 12.
                sss = DS_Caller_Master.Tables(0).Rows(0).Item("Addl1").ToString.Trim
                If My_Bool_1 = True Then
                    sss = ReferenceNo
                End If
                If sss.Trim <> "" Then

                    For i As Int16 = 0 To Bill_Details_Caption.Tables(0).Rows.Count - 1
                        If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Text").ToString.Trim = "Address Line1" Then
                            If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim <> "" Then
                                sss = Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim & " : " & sss
                                Exit For
                            End If
                        End If
                    Next

                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If
                sss = DS_Caller_Master.Tables(0).Rows(0).Item("Addl2").ToString.Trim
                If My_Bool_1 = True Then
                    sss = Building
                End If
                If sss.Trim <> "" Then
                    For i As Int16 = 0 To Bill_Details_Caption.Tables(0).Rows.Count - 1
                        If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Text").ToString.Trim = "Address Line2" Then
                            If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim <> "" Then
                                sss = Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim & " : " & sss
                                Exit For
                            End If
                        End If
                    Next
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If

                sss = DS_Caller_Master.Tables(0).Rows(0).Item("Addl3").ToString.Trim
                If My_Bool_1 = True Then
                    sss = Street
                End If
                If sss.Trim <> "" Then
                    For i As Int16 = 0 To Bill_Details_Caption.Tables(0).Rows.Count - 1
                        If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Text").ToString.Trim = "Address Line3" Then
                            If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim <> "" Then
                                sss = Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim & " : " & sss
                                Exit For
                            End If
                        End If
                    Next
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If
                sss = DS_Caller_Master.Tables(0).Rows(0).Item("Addl4").ToString.Trim
                If My_Bool_1 = True Then
                    sss = Area
                End If
                If sss.Trim <> "" Then
                    For i As Int16 = 0 To Bill_Details_Caption.Tables(0).Rows.Count - 1
                        If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Text").ToString.Trim = "Address Line4" Then
                            If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim <> "" Then
                                sss = Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim & " : " & sss
                                Exit For
                            End If
                        End If
                    Next
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If
                sss = DS_Caller_Master.Tables(0).Rows(0).Item("Addl5").ToString.Trim
                If My_Bool_1 = True Then
                    sss = Landmark
                End If
                If sss.Trim <> "" Then
                    For i As Int16 = 0 To Bill_Details_Caption.Tables(0).Rows.Count - 1
                        If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Text").ToString.Trim = "Address Line5" Then
                            If Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim <> "" Then
                                sss = Bill_Details_Caption.Tables(0).Rows(i).Item("F_Value").ToString.Trim & " : " & sss
                                Exit For
                            End If
                        End If
                    Next
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If

            Else
                ' For a customer not found in the master, the driver name is printed below a rule
                ' and a spacer line when the invoice has one.
                If DS_invoice_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim <> "" Then
                    args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CSng(fx1_Val), CInt(fx2_Val + Print_Area), CSng(fx1_Val))
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                    sss = " "
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                    sss = "Driver Nm : " & DS_invoice_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If

                ' An invoice TRN without a master record prints a Cash Customer block: bold Arial
                ' 9, a rule, a spacer, then the TRN line.
                sss = DS_invoice_Data.Tables(0).Rows(0).Item("TRN").ToString.Trim
                If sss.Trim <> "" Then
                    ff_Student_Font = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                    args.Graphics.DrawLine(System.Drawing.Pens.Black, 0, CSng(fx1_Val), CInt(fx2_Val + Print_Area), CSng(fx1_Val))
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                    sss = " "
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

                    sss = "Customer : Cash Customer"
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

                    sss = "TRN : " & DS_invoice_Data.Tables(0).Rows(0).Item("TRN").ToString.Trim


                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If
            End If
        End If
        '______________________________________________________________________


        sss = " "

        ' A single-space line adds one line of space before the barcode area.
        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, fx2_Val, fx1_Val, SF)
        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
        fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

        '__________________________________________________________________________
        '________________________________________________________________________________


        Dim Check_Bar_Code As Int16 = 10
        ' Barcode left position and overlap default to 10 and 7.5. A Txt_Invoice_Bar_Code receipt
        ' design row replaces both with its F_LEFT and F_TOP. The barcode is drawn only when that
        ' row's F_VISIBLE is True.
        Dim Check_Bar_Code_Fective As Double = 7.5

        Dim DS_Bar_Code = New DataSet
        Dim Check_Bar_Invisible = False

        SQL_Command = "SELECT * FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='Txt_Invoice_Bar_Code'"
        DS_Bar_Code = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)
        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If


        If DS_Bar_Code.Tables(0).Rows.Count > 0 Then

            If DS_Bar_Code.Tables(0).Rows(0).Item("F_VISIBLE").ToString.Trim = "True" Then
                Check_Bar_Invisible = True
            Else
                Check_Bar_Invisible = False
            End If

            Check_Bar_Code = Val(DS_Bar_Code.Tables(0).Rows(0).Item("F_LEFT").ToString.Trim)
            Check_Bar_Code_Fective = Val(DS_Bar_Code.Tables(0).Rows(0).Item("F_TOP").ToString.Trim)

        End If
        If Check_Bar_Invisible = True Then
            Dim InstalledFonts As New System.Drawing.Text.InstalledFontCollection()
            Dim fonts() As FontFamily = InstalledFonts.Families

            ' The barcode needs an installed font family with the exact name tested here. When it
            ' is absent, no barcode and no reference text are printed. The asterisks around the
            ' reference are the Code 39 start and stop characters.
            For Each Font_Barcode As FontFamily In fonts

                Dim Size_For_Bar_Code As SizeF = New SizeF

                If Font_Barcode.Name.Trim = "Bar Code 39 c" Then


                    sss_card_value = "*" & DS_invoice_Data.Tables(0).Rows(0).Item("ref_no_with_ps").ToString.Trim & "*"
                    Dim Font_New As New Font("Bar Code 39 c", 14, FontStyle.Regular)

                    Dim Left_Bar_Code As Int16

                    Dim Center_Bar_Code As Int16

                    ' The barcode text is drawn three times, each pass moving down by the font
                    ' height minus the overlap, so the copies join into one taller code. Example:
                    ' height 22 and overlap 7.5 move 14.5 per pass. Adding the overlap back
                    ' afterwards leaves room under the last copy.
                    For i As Int16 = 1 To 3

                        args.Graphics.DrawString(sss_card_value, Font_New, SolidBrush, Check_Bar_Code, fx1_Val, Nothing)

                        Size_For_Item = args.Graphics.MeasureString(sss_card_value, Font_New)
                        fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim) - Check_Bar_Code_Fective
                    Next

                    fx1_Val = fx1_Val + Check_Bar_Code_Fective
                    sss_card_value = DS_invoice_Data.Tables(0).Rows(0).Item("ref_no_with_ps").ToString.Trim


                    ' Centres the plain reference under the barcode. Example: barcode width 200
                    ' and text width 80 shift the text right by (200 − 80) / 2 = 60 from the
                    ' barcode's left edge. Text wider than the barcode is not shifted.
                    Left_Bar_Code = Math.Round(Size_For_Item.Width)


                    Size_For_Item = args.Graphics.MeasureString(sss_card_value, New Font("Arial", 10, FontStyle.Bold))
                    Center_Bar_Code = Math.Round(Size_For_Item.Width)

                    If Left_Bar_Code > Center_Bar_Code Then Check_Bar_Code = (Left_Bar_Code - Center_Bar_Code) / 2 + Check_Bar_Code


                    args.Graphics.DrawString(sss_card_value, New Font("Arial", 10, FontStyle.Bold), SolidBrush, Check_Bar_Code, fx1_Val, Nothing)

                    ' The advance after the plain reference uses its height measured in the
                    ' barcode font, not in the Arial font it was drawn with.
                    Size_For_Item = args.Graphics.MeasureString(sss_card_value, Font_New)
                    fx1_Val = fx1_Val + Val(Size_For_Item.Height.ToString.Trim)

                    Exit For
                End If
            Next
        End If


        ' For the DISC_WAITER_PRINTING tag, two lines are added. One shows the user on the first
        ' fi_giisftr record for this reference, by Record_No. The other shows the stored discount
        ' remark when it is non-empty.
        If M_Company_Data.Tag = "DISC_WAITER_PRINTING" Then
            SQL_Command = "select top 1 userName from fi_giisftr where REF_NO=" & DS_invoice_Data.Tables(0).Rows(0).Item("ref_no").ToString.Trim & " order by Record_No "
            Tax_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)

            If Trim(K_Varchar) <> "" Then
                Throw New Exception(K_Varchar)
            End If
            If Tax_DS.Tables(0).Rows.Count > 0 Then
                sss = "Steward Name : " & Tax_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
                Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
            End If

            SQL_Command = "select Disc_Remark_H from fi_giishead where REF_NO=" & DS_invoice_Data.Tables(0).Rows(0).Item("ref_no").ToString.Trim
            Tax_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)

            If Trim(K_Varchar) <> "" Then
                Throw New Exception(K_Varchar)
            End If
            If Tax_DS.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(Tax_DS.Tables(0).Rows(0).Item(0)) Then
                    If Trim(Tax_DS.Tables(0).Rows(0).Item(0).ToString.Trim) <> "" Then
                        sss = "Disc. reason : " & Tax_DS.Tables(0).Rows(0).Item(0).ToString.Trim
                        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
                        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                        fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                    End If
                End If


            End If

        End If
        ' Order type 4 with a customer ID above 0 prints a balance line. The balance is the sum of
        ' Net_Amount over all of that customer's invoices, followed by the server date and time.
        If DS_invoice_Data.Tables(0).Rows(0).Item("OrderType").ToString.Trim = "4" Then
            If Val(DS_invoice_Data.Tables(0).Rows(0).Item("CustomerID").ToString.Trim) > 0 Then

                SQL_Command = "select sum(Net_Amount) from fi_giishead where customerID=" & Val(DS_invoice_Data.Tables(0).Rows(0).Item("CustomerID").ToString.Trim)
                DS_Load_image_logo = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)
                If Trim(K_Varchar) <> "" Then
                    Throw New Exception(K_Varchar)
                End If
                If DS_Load_image_logo.Tables(0).Rows.Count > 0 Then
                    sss = "Balance After this Invoice : " & FormatNumber(DS_Load_image_logo.Tables(0).Rows(0).Item(0), M_Company_Data.Rate_Decimal, TriState.True, TriState.UseDefault, TriState.UseDefault)
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

                    sss = "As on date :" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt")
                    args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
                    Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

                    fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
                End If
            End If
        End If
        ' KOT numbers are printed when the first FI_RECEIPT_FORMAT_DESIGN row has KOT_No_Required
        ' set to Yes and Get_KOT_No_Against_Bill returns text. That line switches the shared font
        ' to regular Arial 9.
        SQL_Command = "select top 1 KOT_No_Required from  FI_RECEIPT_FORMAT_DESIGN "
        Tax_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)

        If Trim(K_Varchar) <> "" Then
            Throw New Exception(K_Varchar)
        End If
        If Not Tax_DS Is Nothing Then
            If Tax_DS.Tables(0).Rows.Count > 0 Then
                If Tax_DS.Tables(0).Rows(0).Item(0).ToString.Trim = "Yes" Then
                    Dim strKOT As String = ""
                    strKOT = Get_KOT_No_Against_Bill(XXX_Invoice_No, True)
                    Dim My_Pading_Start_For_KOT_No As Int16 = 0
                    If strKOT <> "" Then
                        strKOT = "KOT No " & strKOT
                        ff_Student_Font = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
                        args.Graphics.DrawString(strKOT, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
                        fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(strKOT, ff_Student_Font).Height.ToString.Trim)
                    End If
                End If
            End If
        End If

        ' The creating user's name is always printed, at a fixed x of 5, in whichever font the
        ' previous blocks left in ff_Student_Font.
        sss = "Created By : " & DS_invoice_Data.Tables(0).Rows(0).Item("Username").ToString.Trim
        args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
        Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

        fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

        ' The INVOICEFORMAT tag adds a tip guide. The first two fixed lines print, then three rows
        ' of percentage, tip amount and wording, then the remaining lines from index 2 onward.
        ' Columns sit at x 5, 60, 68, 120 and 130.
        If M_Company_Data.Tag = "INVOICEFORMAT" Then
            ff_Student_Font = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)


            Dim My_ARR_For_Tip_Taxes As New ArrayList
            My_ARR_For_Tip_Taxes.Add("This Tip Guide Is Provided")
            My_ARR_For_Tip_Taxes.Add("For your Convenience")
            My_ARR_For_Tip_Taxes.Add("All Prices are in AED")
            My_ARR_For_Tip_Taxes.Add("Service Charge Is Not Included")
            My_ARR_For_Tip_Taxes.Add("Thank you For Dining With Us")
            My_ARR_For_Tip_Taxes.Add("We are Looking Forward To")
            My_ARR_For_Tip_Taxes.Add("Seeing You Again")
            My_ARR_For_Tip_Taxes.Add("info@restaurant.example")

            sss = "" & ChrW(160)
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
            fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)


            Dim i_Bil As Int16
            For i_Bil = 0 To 1
                sss = My_ARR_For_Tip_Taxes(i_Bil).ToString
                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
                Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
            Next


            row_FAX_UL_Query_A = 5
            row_FAX_UL_Query_B = 60
            row_FAX_UL_Query_C = 68
            row_FAX_UL_Query_D = 120
            row_FAX_UL_Query_E = 130


            sss = "" & ChrW(160)
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
            fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)


            sss = "5%"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_A, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            sss = "|"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_B, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)


            ' Tip amounts are percentages of the invoice Net_Amount rounded to 2 decimals.
            ' Example: Net_Amount 200 gives 10.00 at 5%, 15.00 at 7.5% and 20.00 at 10%.
            sss = FormatNumber(DS_invoice_Data.Tables(0).Rows(0).Item("Net_Amount") * 0.05, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_C, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            sss = "|"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_D, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            sss = "Great Service"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_E, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)


            sss = "7.5%"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_A, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            sss = "|"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_B, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)


            sss = FormatNumber(DS_invoice_Data.Tables(0).Rows(0).Item("Net_Amount") * 0.075, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_C, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            sss = "|"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_D, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            sss = "Fantastic Service"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_E, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)


            sss = "10%"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_A, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            sss = "|"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_B, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)


            sss = FormatNumber(DS_invoice_Data.Tables(0).Rows(0).Item("Net_Amount") * 0.1, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_C, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            sss = "|"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_D, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)

            sss = "Phenomenal Service"
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, row_FAX_UL_Query_E, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)


            fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)


            sss = "" & ChrW(160)
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
            fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)

            For c_TAX_Value_01 As Int16 = 2 To My_ARR_For_Tip_Taxes.Count - 1
                sss = My_ARR_For_Tip_Taxes(c_TAX_Value_01).ToString
                args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
                Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
                fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
            Next

            sss = "" & ChrW(160)
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
            Size_For_Item = args.Graphics.MeasureString(sss, ff_Student_Font)
            fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
        End If


        ' A footer logo is drawn when logoFooter.jpg exists. Its box comes from
        ' FI_Logo_Footer_Picture_Printing, and without a row it keeps the values left by the
        ' header logo. It is placed P_Y below the running y, but the cursor then advances by
        ' P_HEIGHT only.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\logoFooter.jpg") Then
            SQL_Command = "select * from FI_Logo_Footer_Picture_Printing"
            DS_Load_image_logo = GetDataSet_FROM_CURRENT_SESSION_NEW(SQL_Command, K_Varchar, True)

            If Trim(K_Varchar) <> "" Then
                Throw New Exception(K_Varchar)
            End If

            If Trim(K_Varchar) = "" Then

                If DS_Load_image_logo.Tables(0).Rows.Count > 0 Then

                    P_X = DS_Load_image_logo.Tables(0).Rows(0).Item("P_X").ToString
                    P_Y = DS_Load_image_logo.Tables(0).Rows(0).Item("P_Y").ToString
                    P_WIDTH = DS_Load_image_logo.Tables(0).Rows(0).Item("P_WIDTH").ToString
                    P_HEIGHT = DS_Load_image_logo.Tables(0).Rows(0).Item("P_HEIGHT").ToString
                End If
            End If

            Dim strFooter_Image As String = My.Application.Info.DirectoryPath & "/logoFooter.jpg"

            Dim myFooter_Image As Image = Image.FromFile(strFooter_Image)


            args.Graphics.DrawImage(myFooter_Image, P_X, CInt(fx1_Val) + P_Y, P_WIDTH, P_HEIGHT)
            myFooter_Image.Dispose()
            fx1_Val = fx1_Val + P_HEIGHT
        Else
            P_X = 0
            P_Y = 0
            P_HEIGHT = 0
            P_WIDTH = 0
        End If
        ' A Printed By line in bold Arial 10 is added when a print user name has been set.
        If XXX_X_UserName_For_Bill_Print.Trim <> "" Then
            sss = " Printed By : " & XXX_X_UserName_For_Bill_Print
            ff_Student_Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
            args.Graphics.DrawString(sss, ff_Student_Font, SolidBrush, 5, fx1_Val, SF)
            fx1_Val = fx1_Val + Val(args.Graphics.MeasureString(sss, ff_Student_Font).Height.ToString.Trim)
        End If

        ' Releases the data sets used by the page. The temp invoice table is then dropped with
        ' ExecuteSQL, and K_Varchar is not checked afterwards.
        DS_Bar_Code.Dispose()
        DS_invoice_Data.Dispose()
        DS_Load_image_logo.Dispose()
        DS_FONT_Size.Dispose()
        Tax_DS.Dispose()
        DS_STR_XML_Data.Dispose()
        DS_invoice_Data.Dispose()

        DS_Caller_Master.Dispose()
        DS_Format_Design.Dispose()

        DS_invoice_Data = Nothing
        DS_Load_image_logo = Nothing
        DS_FONT_Size = Nothing
        Tax_DS = Nothing
        DS_STR_XML_Data = Nothing
        DS_invoice_Data = Nothing
        DS_Caller_Master = Nothing
        DS_Format_Design = Nothing


        Bill_Details_Caption = Nothing

        SQL_Command = "drop table " & Sales_Temp_Table

        ExecuteSQL(SQL_Command, K_Varchar)


    End Sub

End Class
