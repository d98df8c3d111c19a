' Draws one receipt page onto the graphics surface of a PrintPageEventArgs, taking all content and
' layout from database tables. The one routine loads field captions and tax names, drops and
' re-queries a per-machine table for the current receipt, and then draws in a fixed order:
' optional logo, header fields, bill note, column headings, item rows, totals with discount and
' taxes, payments and change, cashier name, footer lines, and customer or driver details. A
' running vertical cursor (m_Print_Top, plus four column cursors in the item section) carries the
' layout down the page, each drawn line adding its measured height. Positions and captions come
' from FI_RECEIPT_FORMAT_DESIGN rows grouped by F_REPORT_PART, applied through
' M_Proc_Print_Receipt_02 before each draw. Amounts are formatted with the company's Rate_Decimal
' and Qty_Decimal settings.
Imports System.IO

Imports System.Drawing.Drawing2D
Imports System.Printing
Imports System.Data.SqlClient
Imports System.Math


Imports ThinkSoftLib001.DB_Access
Imports ThinkSoftLib001.MsgBox1
Imports ThinkSoftLib001.FileIO00
Imports VelriTia.Reservation_Data_Access
Imports VelriTia.POS_Data_Access

Partial Module Main

    ''' <summary>
    ''' Has the signature of a PrintPage handler and draws all of its content on the single page
    ''' given by args; HasMorePages is never set here, so everything, however long, goes onto that
    ''' one page.
    ''' </summary>
    Private Sub M_Proc_Print_Receipt_01_BACKUP02_02_2018(sender As Object, args As Printing.PrintPageEventArgs)
        Dim m_SQLQuery As String = ""
        Dim M_Error As String = ""
        Dim ds_Invoice_Data As New DataSet
        Dim ds_Print_Format_Parts As New DataSet
        Dim ds_Payment_Data As New DataSet
        Dim ds_Printer_Display As New DataSet

        ' Starting font for header and item text. The bill note and the customer block replace it,
        ' and later draws use whatever font the variable holds at that point.
        Dim m_Print_Font As New Font("Arial", 11)
        ' Running vertical cursor, in the Graphics page units. Most blocks draw at this value and
        ' then add the measured height of what they drew.
        Dim m_Print_Top As Double = 0
        Dim m_Print_Left As Double = 0

        Dim M_Print_Data As String = ""
        Dim m_Value_Format As String = ""

        Dim m_StringFormat As New StringFormat
        Dim m_Print_Brush As Brush = Brushes.Black

        Dim m_Detail_Top As Single
        ' Left edges of the four item columns, read from the Grp_Detail design rows named
        ' TXT_ITEM_TEXT, TXT_QTY_TEXT, TXT_RATE_TEXT and TXT_VALUE_TEXT.
        Dim m_Item_Text_Left As Single = 0
        Dim m_QTY_Text_Left As Single = 0
        Dim m_Rate_Text_Left As Single = 0
        Dim m_Value_Text_Left As Single = 0

        ' Per-column vertical cursors for the item section. They move down together by the tallest
        ' cell of each row, and after the loop the largest of them becomes m_Print_Top again.
        Dim m_Item_Text_Top As Single = 0
        Dim m_QTY_Text_Top As Single = 0
        Dim m_Rate_Text_Top As Single = 0
        Dim m_Value_Text_Top As Single = 0


        ' m_Item_total_Amount is the current row's qty × pre-tax rate. m_Gross_Amount is their
        ' sum. m_Invoice_Net_Amount starts as gross minus any discount, then grows by each printed
        ' tax total.
        Dim m_Item_total_Amount As Double = 0
        Dim m_Gross_Amount As Double = 0
        Dim m_Invoice_Disc_Amount As Double = 0
        Dim m_Discunt_Amount As Double = 0
        Dim m_Invoice_Net_Amount As Double = 0
        Dim m_Invoice_Round_Off As Double = 0

        ' m_Cash_Tendered sums BC_Amount_Tendered over all payment rows when several are listed.
        ' m_Cash_Return is the absolute difference between tendered and the invoice Net_Amount.
        Dim m_Cash_Return As Double = 0
        Dim m_Cash_Tendered As Double = 0

        ' In the item loop, m_SizeF ends up as the tallest of the four cells in the current row,
        ' so every column advances by the same height and rows stay aligned.
        Dim m_SizeF As SizeF
        ' Total height used by the bill note. It is added to the column cursors so the item rows
        ' start below the note and not over it.
        Dim m_Old_Line_Height As Single
        Dim m_SizeF_TEMP As SizeF

        ' The item description split at M_Max_Item_Desc_Charactors_In_Line characters. The second
        ' part is drawn on its own line under the item column.
        Dim m_Item_Desc1 As String = ""
        Dim m_Item_Desc2 As String = ""

        Dim ds_Tax_Master_Data As New DataSet
        ' Invoice tax totals, each the sum over item rows of the per-unit tax amount times Qty
        ' (TAX1_RAmt for the first, TAX2_RAmt for the second).
        Dim m_Tax_ExciseLaw_Amt_Total As Double = 0
        Dim m_Tax_Service_Amt_Total As Double = 0
        ' Builds a table name per workstation by removing hyphens, dots and spaces from the
        ' machine name. For a machine named "POS-01.a b" this gives Temp_Rnd_RECEIPT_PRINTPOS01ab,
        ' so each computer uses its own name.
        Dim m_Series_Name As String = "Temp_Rnd_RECEIPT_PRINT" & My.Computer.Name.ToString.Trim.Replace("-", "").Replace(".", "").Replace(" ", "")

        Dim ds_Field_Caption As New DataSet

        ' Loads the field captions first. If this query reports an error, a message is shown and
        ' the routine ends before anything is drawn.
        ds_Field_Caption = GetDataSet("select F_Text,F_Value from FI_Ptmast_Field_Caption", M_Error)

        If M_Error.Trim <> "" Then
            MsgBox(M_Error, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'Get Tax Name from Tax Master
        Dim m_Tax1_Name As String = ""
        Dim m_Tax2_Name As String = ""
        ' Ordered by TAX_TEXT: the first row's TAX_NAME labels the first tax and the second row's
        ' labels the second. With fewer rows the missing labels stay empty.
        ds_Tax_Master_Data = GetDataSet("select TAX_TEXT,TAX_NAME from FI_TAX_NAME order by TAX_TEXT", M_Error)

        If M_Error.Trim <> "" Then
            ' Errors from the tax-name query are shown through the library's own dialog, titled
            ' with the application's configured message title, and then drawing stops.
            Dim M_MsgBox As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, M_Error, "", True, 0, True)
            M_MsgBox.ShowDialog()
            M_MsgBox.Dispose()
            Exit Sub
        End If
        If ds_Tax_Master_Data.Tables(0).Rows.Count > 0 Then
            m_Tax1_Name = ds_Tax_Master_Data.Tables(0).Rows(0).Item("TAX_NAME").ToString.Trim
        End If
        If ds_Tax_Master_Data.Tables(0).Rows.Count > 1 Then
            m_Tax2_Name = ds_Tax_Master_Data.Tables(0).Rows(1).Item("TAX_NAME").ToString.Trim
        End If


        ' Drops the per-machine table before the receipt query is built from the same name, so
        ' that query starts without a leftover table of that name. The drop's outcome is not
        ' examined, so a missing table does not stop printing.
        m_SQLQuery = "drop table " & m_Series_Name
        ExecuteSQL(m_SQLQuery, M_Error)

        'Get Dataset
        m_SQLQuery = M_Proc_Make_Invoice_String(m_Series_Name, "Receipt")
        ' Runs the receipt query built from the series name. A Nothing result or zero rows stops
        ' with a message; every later step reads invoice-level fields from Rows(0), so this guard
        ' keeps those reads valid.
        ds_Invoice_Data = GetDataSet(m_SQLQuery, M_Error)
        If ds_Invoice_Data Is Nothing Then
            MsgBox("Sorry Record not created........!", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If ds_Invoice_Data.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry Record not available........!", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Writes the invoice data to XML using the Receipt.xml schema file in the application
        ' folder and reads it back into M_Invoice_Data. All drawing below still reads
        ' ds_Invoice_Data; the copy is only disposed at the end.
        Dim M_XMLSCHEMA_FILE As String = My.Application.Info.DirectoryPath & "\" & "Receipt" & ".xml"
        Dim M_CRI_VALUE_STRING1 As String = M_Proc_DataSet_TO_XML_With_Schema(ds_Invoice_Data, M_XMLSCHEMA_FILE)
        Dim M_Invoice_Data As New DataSet
        M_Invoice_Data = M_Proc_XML_TO_DataSet(M_CRI_VALUE_STRING1)

        'Logo
        Dim M_Logo_Top As Integer = 0
        Dim M_Logo_Left As Integer = 0
        ' Default logo box of 100 × 100 at the page origin. These values apply only when logo.jpg
        ' exists and no logo-position row is found.
        Dim M_Logo_Width As Integer = 100
        Dim M_Logo_Height As Integer = 100

        ' Default length of the horizontal rules. It is replaced below when the design table has a
        ' TXT_VALUE_TEXT row.
        Dim M_Line_Width As Int16 = 350


        ' The logo is drawn only when logo.jpg is present in the application folder. Without it,
        ' all four logo values are set to zero, so the logo offsets added to later positions have
        ' no effect.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & "logo.jpg") Then

            m_SQLQuery = "select * from FI_Logo_Picture_Printing"
            ' The first row of FI_Logo_Picture_Printing overrides the logo position and size. Each
            ' value goes through ToString and an implicit conversion to Integer. If the query
            ' reports an error, the defaults are kept.
            ds_Printer_Display = GetDataSet(m_SQLQuery, M_Error)
            If M_Error.Trim <> "" Then
            Else
                If ds_Printer_Display.Tables(0).Rows.Count > 0 Then
                    M_Logo_Left = ds_Printer_Display.Tables(0).Rows(0).Item("P_X").ToString
                    M_Logo_Top = ds_Printer_Display.Tables(0).Rows(0).Item("P_Y").ToString
                    M_Logo_Width = ds_Printer_Display.Tables(0).Rows(0).Item("P_WIDTH").ToString
                    M_Logo_Height = ds_Printer_Display.Tables(0).Rows(0).Item("P_HEIGHT").ToString
                End If
            End If

            Dim tmpfilename As String
            tmpfilename = My.Application.Info.DirectoryPath & "/" & "logo.jpg"
            Dim tmpImage As System.Drawing.Image
            ' Loads the image, draws it scaled into the configured rectangle, and disposes it
            ' right away so the file is not held open after drawing.
            tmpImage = System.Drawing.Image.FromFile(tmpfilename)
            args.Graphics.DrawImage(tmpImage, M_Logo_Left, M_Logo_Top, M_Logo_Width, M_Logo_Height)
            tmpImage.Dispose()
        Else
            M_Logo_Left = 0
            M_Logo_Top = 0
            M_Logo_Height = 0
            M_Logo_Width = 0
        End If

        'Get Report Print Format
        m_SQLQuery = "select F_LEFT from FI_receipt_FORMAT_DESIGN where f_name ='TXT_VALUE_TEXT'"
        ds_Tax_Master_Data = GetDataSet(m_SQLQuery, M_Error)
        If ds_Tax_Master_Data.Tables(0).Rows.Count > 0 Then
            M_Line_Width = Val(ds_Tax_Master_Data.Tables(0).Rows(0).Item(0)) + 7
        End If
        ' ds_Tax_Master_Data is reused here as a scratch dataset. The tax names were already
        ' copied into strings, so disposing it loses nothing that is used later.
        ds_Tax_Master_Data.Dispose()

        ' Header fields are fetched in F_TOP order so they are drawn from top to bottom.
        m_SQLQuery = "select * from FI_receipt_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True' ORDER BY F_TOP"
        ds_Print_Format_Parts = GetDataSet(m_SQLQuery, M_Error)
        Dim M_Row_Counter As Int16
        For M_Row_Counter = 0 To ds_Print_Format_Parts.Tables(0).Rows.Count - 1
            M_Print_Data = ""
            ' Applies the design row for this field before drawing. The DrawString below uses
            ' m_Print_Font, m_Print_Left, m_Print_Top and m_StringFormat as they stand after this
            ' call.
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_NAME").ToString.Trim, m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
            ' Pushes the header field below the logo. If the call above leaves m_Print_Top at 20,
            ' a logo at top 5 with height 100 puts the text at 125.
            m_Print_Top = m_Print_Top + M_Logo_Height + M_Logo_Top
            ' Gets the text for this header row from the invoice data. An empty result draws
            ' nothing, and the marker "LINE" is also skipped in this section.
            M_Print_Data = M_Proc_Print_Receipt_03(ds_Print_Format_Parts, ds_Invoice_Data, M_Row_Counter)
            If M_Print_Data.Trim <> "" Then
                If M_Print_Data.Trim = "LINE" Then
                Else
                    args.Graphics.DrawString(M_Print_Data, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                End If
            End If
        Next

        'Print Invoice Note
        If ds_Invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim <> "" Then
            If ds_Invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim.Length <= 40 Then
                m_Print_Font = New Font("Arial", 9, FontStyle.Regular)
                M_Print_Data = "Rf. : " & ds_Invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim
                args.Graphics.DrawString(M_Print_Data, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                m_SizeF = args.Graphics.MeasureString(M_Print_Data, m_Print_Font)
                ' Moves the cursor down by the note's measured height. Val of the height's string
                ' form turns the Single into a Double for the addition.
                m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Old_Line_Height = Val(m_SizeF.Height.ToString.Trim)
            Else
                ' Mid is 1-based, so the counter takes the values 1, 31, 61 … 271, giving at most
                ' ten pieces (300 characters). A blank piece ends the loop early. For example, a
                ' 75-character note prints pieces 1–30, 31–60 and 61–75, and stops at 91.
                Dim m_test_Counter As Integer = 1
                m_Print_Font = New Font("Arial", 9, FontStyle.Regular)
                Do
                    If m_test_Counter = 1 Then
                        ' Only the first piece carries the "Rf. : " prefix; the pieces after it
                        ' continue at the same left edge without it.
                        M_Print_Data = "Rf. : " & Mid(ds_Invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim, m_test_Counter, 30)
                    Else
                        M_Print_Data = Mid(ds_Invoice_Data.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim, m_test_Counter, 30)
                    End If

                    If M_Print_Data.Trim = "" Then Exit Do
                    args.Graphics.DrawString(M_Print_Data, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(M_Print_Data, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)
                    ' Heights add up over all pieces, so the item columns are later pushed down by
                    ' the full height of the note.
                    m_Old_Line_Height += Val(m_SizeF.Height.ToString.Trim)
                    m_test_Counter += 30
                Loop Until m_test_Counter > 300
            End If
        End If

        ' A rule is drawn 5 units below the note. M_Temp_M_print_Top is a separate cursor for the
        ' column headings and starts 5 units under that rule.
        m_Print_Top = m_Print_Top + 5
        Dim M_Temp_M_print_Top As Single = m_Print_Top
        args.Graphics.DrawLine(Pens.Black, 0, M_Temp_M_print_Top, M_Line_Width, CSng(m_Print_Top))

        M_Temp_M_print_Top += 5

        'Print Invoice detail
        m_SQLQuery = "select * from FI_RECEIPT_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Detail' AND F_VISIBLE='True'"
        ds_Print_Format_Parts = GetDataSet(m_SQLQuery, M_Error)

        m_Detail_Top = ds_Print_Format_Parts.Tables(0).Rows(0).Item("F_TOP").ToString.Trim

        ' Picks out the position of each of the four columns by F_NAME. If a name appears twice,
        ' the later row wins. The text values are converted to Single implicitly.
        For M_Row_Counter = 0 To ds_Print_Format_Parts.Tables(0).Rows.Count - 1
            If ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_NAME").ToString.Trim = "TXT_ITEM_TEXT" Then
                m_Item_Text_Left = ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_LEFT").ToString.Trim
                m_Item_Text_Top = ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_TOP").ToString.Trim
            End If

            If ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_NAME").ToString.Trim = "TXT_QTY_TEXT" Then
                m_QTY_Text_Left = ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_LEFT").ToString.Trim
                m_QTY_Text_Top = ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_TOP").ToString.Trim
            End If

            If ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_NAME").ToString.Trim = "TXT_RATE_TEXT" Then
                m_Rate_Text_Left = ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_LEFT").ToString.Trim
                m_Rate_Text_Top = ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_TOP").ToString.Trim
            End If

            If ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_NAME").ToString.Trim = "TXT_VALUE_TEXT" Then
                m_Value_Text_Left = ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_LEFT").ToString.Trim
                m_Value_Text_Top = ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_TOP").ToString.Trim
            End If
        Next M_Row_Counter




        ' Moves every column cursor down by the logo height, the logo top and the note height, so
        ' item rows start below everything drawn so far.
        m_Item_Text_Top = m_Item_Text_Top + M_Logo_Height + M_Logo_Top + m_Old_Line_Height
        m_QTY_Text_Top = m_QTY_Text_Top + M_Logo_Height + M_Logo_Top + m_Old_Line_Height
        m_Rate_Text_Top = m_Rate_Text_Top + M_Logo_Height + M_Logo_Top + m_Old_Line_Height
        m_Value_Text_Top = m_Value_Text_Top + M_Logo_Height + M_Logo_Top + m_Old_Line_Height

        Dim m_Temp_Item_Text As String

        'Bind Header

        m_Temp_Item_Text = M_Sub_Proc_Get_Value_From_Text(ds_Print_Format_Parts, 0, "TXT_ITEM_TEXT", "F_TEXT")
        If InStr(m_Temp_Item_Text, "/") > 0 Then
            Dim Tmp_Header_Loop As Int16
            Dim MyArrDesc As Array


            ' Pass 0 draws the first part of each split caption and pass 1 draws the second. A
            ' caption with no second part, or a blank one, is skipped on that pass.
            For Tmp_Header_Loop = 0 To 1
                'Print Descript Item
                m_Temp_Item_Text = M_Sub_Proc_Get_Value_From_Text(ds_Print_Format_Parts, 0, "TXT_ITEM_TEXT", "F_TEXT")
                MyArrDesc = m_Temp_Item_Text.Split("/")
                If MyArrDesc.Length >= Tmp_Header_Loop + 1 Then

                    If MyArrDesc(Tmp_Header_Loop).ToString.Trim <> "" Then

                        m_Temp_Item_Text = MyArrDesc(Tmp_Header_Loop).ToString.Trim
                        ' The literal "TEXT" is removed from item headings only; the other column
                        ' captions are printed as stored.
                        m_Temp_Item_Text = m_Temp_Item_Text.Replace("TEXT", "")
                        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_ITEM_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
                        ' In the two-line case the headings are drawn at m_Print_Left as left by
                        ' the preceding design call, not at the column left edges read earlier.
                        args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, M_Temp_M_print_Top, m_StringFormat)

                    End If
                End If
                'Print QTY
                m_Temp_Item_Text = M_Sub_Proc_Get_Value_From_Text(ds_Print_Format_Parts, 0, "TXT_QTY_TEXT", "F_TEXT")
                MyArrDesc = m_Temp_Item_Text.Split("/")
                If MyArrDesc.Length >= Tmp_Header_Loop + 1 Then

                    If MyArrDesc(Tmp_Header_Loop).ToString.Trim <> "" Then

                        m_Temp_Item_Text = MyArrDesc(Tmp_Header_Loop).ToString.Trim
                        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_QTY_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
                        args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, M_Temp_M_print_Top, m_StringFormat)
                    End If
                End If

                'Print Rate
                m_Temp_Item_Text = M_Sub_Proc_Get_Value_From_Text(ds_Print_Format_Parts, 0, "TXT_RATE_TEXT", "F_TEXT")
                MyArrDesc = m_Temp_Item_Text.Split("/")
                If MyArrDesc.Length >= Tmp_Header_Loop + 1 Then

                    If MyArrDesc(Tmp_Header_Loop).ToString.Trim <> "" Then

                        m_Temp_Item_Text = MyArrDesc(Tmp_Header_Loop).ToString.Trim
                        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_RATE_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
                        args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, M_Temp_M_print_Top, m_StringFormat)
                    End If
                End If

                'Print Value
                If MyArrDesc.Length >= Tmp_Header_Loop + 1 Then

                    m_Temp_Item_Text = M_Sub_Proc_Get_Value_From_Text(ds_Print_Format_Parts, 0, "TXT_VALUE_TEXT", "F_TEXT")
                    MyArrDesc = m_Temp_Item_Text.Split("/")
                    If MyArrDesc.Length >= Tmp_Header_Loop + 1 AndAlso MyArrDesc(Tmp_Header_Loop).ToString.Trim <> "" Then
                        m_Temp_Item_Text = MyArrDesc(Tmp_Header_Loop).ToString.Trim
                        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_VALUE_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
                        args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, M_Temp_M_print_Top, m_StringFormat)
                    End If
                End If

                ' The heading cursor moves down by the height of the last caption measured on this
                ' pass.
                M_Temp_M_print_Top = M_Temp_M_print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                If Tmp_Header_Loop = 1 Then
                    ' After the second heading line, the column cursors also move down one line so
                    ' the first item row clears both heading lines.
                    m_Item_Text_Top = m_Item_Text_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                    m_QTY_Text_Top = m_QTY_Text_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                    m_Rate_Text_Top = m_Rate_Text_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                    m_Value_Text_Top = m_Value_Text_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
            Next Tmp_Header_Loop

        Else
            m_Temp_Item_Text = "ITEM"
            ' The heading printed is the F_TEXT of the design row, with "TEXT" removed for the
            ' item column. The literal assigned just before it is replaced here.
            m_Temp_Item_Text = M_Sub_Proc_Get_Value_From_Text(ds_Print_Format_Parts, 0, "TXT_ITEM_TEXT", "F_TEXT")
            m_Temp_Item_Text = m_Temp_Item_Text.Replace("TEXT", "")
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_ITEM_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
            ' Single-line headings are drawn at each column's left edge, all on the same heading
            ' line.
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Item_Text_Left, M_Temp_M_print_Top, m_StringFormat)

            m_Temp_Item_Text = "QTY"
            m_Temp_Item_Text = M_Sub_Proc_Get_Value_From_Text(ds_Print_Format_Parts, 0, "TXT_QTY_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_QTY_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_QTY_Text_Left, M_Temp_M_print_Top, m_StringFormat)

            m_Temp_Item_Text = "RATE"
            m_Temp_Item_Text = M_Sub_Proc_Get_Value_From_Text(ds_Print_Format_Parts, 0, "TXT_RATE_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_RATE_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Rate_Text_Left, M_Temp_M_print_Top, m_StringFormat)

            m_Temp_Item_Text = "VALUE"
            m_Temp_Item_Text = M_Sub_Proc_Get_Value_From_Text(ds_Print_Format_Parts, 0, "TXT_VALUE_TEXT", "F_TEXT")
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_VALUE_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Value_Text_Left, M_Temp_M_print_Top, m_StringFormat)

            M_Temp_M_print_Top = M_Temp_M_print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
        End If
        Call Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
        ' A rule under the column headings, at the heading cursor after its last advance.
        args.Graphics.DrawLine(Pens.Black, 0, M_Temp_M_print_Top, 0 + M_Line_Width, M_Temp_M_print_Top)

        'Print Items
        Dim Tmp_Invoice_Currency_ID As String = ""
        ' One pass per item row. Invoice-level values elsewhere always come from Rows(0).
        For M_Row_Counter = 0 To ds_Invoice_Data.Tables(0).Rows.Count - 1

            'Calculate Tax
            m_Tax_ExciseLaw_Amt_Total = m_Tax_ExciseLaw_Amt_Total + (Val(ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("TAX1_RAmt").ToString.Trim) * Val(ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("Qty").ToString.Trim))
            m_Tax_Service_Amt_Total = m_Tax_Service_Amt_Total + (Val(ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("TAX2_RAmt").ToString.Trim) * Val(ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("Qty").ToString.Trim))

            'print item Description
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_ITEM_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
            m_Temp_Item_Text = ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("ITEM_desc").ToString.Trim
            ' ProductMode is held in this variable. Only the value "Modifier" changes the output,
            ' by indenting the description.
            Tmp_Invoice_Currency_ID = ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("ProductMode").ToString.Trim


            'Split item description
            If Val(m_Temp_Item_Text.Trim.Length) >= M_Max_Item_Desc_Charactors_In_Line Then
                m_Item_Desc1 = m_Temp_Item_Text.Substring(0, M_Max_Item_Desc_Charactors_In_Line)
                m_Item_Desc2 = m_Temp_Item_Text.Substring(M_Max_Item_Desc_Charactors_In_Line, m_Temp_Item_Text.Trim.Length - M_Max_Item_Desc_Charactors_In_Line)
            Else
                m_Item_Desc1 = m_Temp_Item_Text.Substring(0, m_Temp_Item_Text.Trim.Length)
                m_Item_Desc2 = ""
            End If

            If Tmp_Invoice_Currency_ID = "Modifier" Then
                If m_Item_Desc1.Trim <> "" Then
                    ' Modifier lines start with three non-breaking spaces and "*". ChrW(160) is
                    ' used so the indent is kept when drawn, where plain leading spaces could be
                    ' dropped.
                    m_Item_Desc1 = ChrW(160) & ChrW(160) & ChrW(160) & "*" + m_Item_Desc1.Trim
                End If
                If m_Item_Desc2.Trim <> "" Then
                    m_Item_Desc2 = ChrW(160) & ChrW(160) & ChrW(160) & "*" + m_Item_Desc2.Trim
                End If
            End If

            ' The first description line is drawn, and its height seeds the row height; the
            ' quantity, rate and value cells replace it if they are taller.
            args.Graphics.DrawString(m_Item_Desc1, m_Print_Font, m_Print_Brush, m_Item_Text_Left, m_Item_Text_Top, m_StringFormat)
            m_SizeF = args.Graphics.MeasureString(m_Item_Desc1, m_Print_Font)

            'print QTY
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_QTY_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
            m_Temp_Item_Text = ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("QTY").ToString.Trim
            ' When Qty_Decimal is above zero the quantity is formatted to that many decimals with
            ' a leading digit. Otherwise the stored text is printed as it is.
            If Val(General_Variables.M_Company_Data.Qty_Decimal) > 0 Then
                m_Temp_Item_Text = FormatNumber(m_Temp_Item_Text, General_Variables.M_Company_Data.Qty_Decimal, TriState.True)
            End If

            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_QTY_Text_Left, m_QTY_Text_Top, m_StringFormat)

            m_SizeF_TEMP = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
            If Val(m_SizeF_TEMP.Height.ToString.Trim) > Val(m_SizeF.Height.ToString.Trim) Then
                m_SizeF = m_SizeF_TEMP
            End If

            'print RATE
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_RATE_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
            m_Temp_Item_Text = ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("RATE").ToString.Trim
            ' For tax-inclusive prices, both per-unit tax amounts are taken off the rate using
            ' implicit string-to-number conversion. For example, RATE 10.5 with TAX1_RAmt 0.5 and
            ' TAX2_RAmt 0 shows 10.
            If ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("Tax_Price_Mode").ToString.Trim = "Inclusive" Then
                m_Temp_Item_Text = ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("RATE").ToString.Trim - ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("TAX1_RAmt").ToString.Trim - ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("TAX2_RAmt").ToString.Trim
            Else
                m_Temp_Item_Text = ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("RATE").ToString.Trim
            End If
            If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                m_Temp_Item_Text = FormatNumber(m_Temp_Item_Text, General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
            End If

            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Rate_Text_Left, m_Rate_Text_Top, m_StringFormat)
            m_SizeF_TEMP = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
            If Val(m_SizeF_TEMP.Height.ToString.Trim) > Val(m_SizeF.Height.ToString.Trim) Then
                m_SizeF = m_SizeF_TEMP
            End If


            'print Value
            If ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("Tax_Price_Mode").ToString.Trim = "Inclusive" Then
                m_Item_total_Amount = ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("QTY").ToString.Trim * (ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("RATE").ToString.Trim - ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("TAX1_RAmt").ToString.Trim - ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("TAX2_RAmt").ToString.Trim)
            Else
                m_Item_total_Amount = ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("QTY").ToString.Trim * ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("RATE").ToString.Trim
            End If
            m_Gross_Amount += m_Item_total_Amount
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_VALUE_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
            ' A positive Rate_Decimal gives grouped fixed decimals. Otherwise the Double's default
            ' ToString is printed.
            If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                m_Temp_Item_Text = FormatNumber(m_Item_total_Amount, General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
            Else
                m_Temp_Item_Text = m_Item_total_Amount.ToString
            End If
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Value_Text_Left, m_Value_Text_Top, m_StringFormat)
            m_SizeF_TEMP = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
            If Val(m_SizeF_TEMP.Height.ToString.Trim) > Val(m_SizeF.Height.ToString.Trim) Then
                m_SizeF = m_SizeF_TEMP
            End If

            ' All four column cursors advance by the tallest cell, so the next row starts level
            ' across the columns.
            m_Item_Text_Top = m_Item_Text_Top + Val(m_SizeF.Height.ToString.Trim)
            m_QTY_Text_Top = m_QTY_Text_Top + Val(m_SizeF.Height.ToString.Trim)
            m_Rate_Text_Top = m_Rate_Text_Top + Val(m_SizeF.Height.ToString.Trim)
            m_Value_Text_Top = m_Value_Text_Top + Val(m_SizeF.Height.ToString.Trim)

            ' The rest of a split description goes on its own line under the item column. All four
            ' cursors still advance so the columns stay aligned.
            If m_Item_Desc2.Trim <> "" Then
                M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_ITEM_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
                args.Graphics.DrawString(m_Item_Desc2, m_Print_Font, m_Print_Brush, m_Item_Text_Left, m_Item_Text_Top, m_StringFormat)
                m_SizeF = args.Graphics.MeasureString(m_Item_Desc2, m_Print_Font)
                m_Item_Text_Top = m_Item_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_QTY_Text_Top = m_QTY_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Rate_Text_Top = m_Rate_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Value_Text_Top = m_Value_Text_Top + Val(m_SizeF.Height.ToString.Trim)
            End If

            'Print Other Language Description
            m_Temp_Item_Text = ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("Desc_Other_Language").ToString.Trim
            If m_Temp_Item_Text.Trim <> "" Then
                M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_ITEM_TEXT", m_Print_Font, m_Print_Top, m_Print_Left, m_Print_Brush, m_StringFormat)
                args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Item_Text_Left, m_Item_Text_Top, m_StringFormat)
                m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                m_Item_Text_Top = m_Item_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_QTY_Text_Top = m_QTY_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Rate_Text_Top = m_Rate_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Value_Text_Top = m_Value_Text_Top + Val(m_SizeF.Height.ToString.Trim)
            End If

            'print Service Provider Details
            If ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("ServiceProviderName").ToString.Trim <> "" Then
                m_Temp_Item_Text = "SP. : " & ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("ServiceProviderName").ToString.Trim
                m_StringFormat.FormatFlags = 0

                args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Item_Text_Left, m_Item_Text_Top, m_StringFormat)
                m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                m_Item_Text_Top = m_Item_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_QTY_Text_Top = m_QTY_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Rate_Text_Top = m_Rate_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Value_Text_Top = m_Value_Text_Top + Val(m_SizeF.Height.ToString.Trim)
            End If

            'IMEI-1 OR Serial Number

            If ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("IMEI1").ToString.Trim <> "" Then
                m_Temp_Item_Text = "SR. : " & ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("IMEI1").ToString.Trim
                m_StringFormat.FormatFlags = 0

                args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Item_Text_Left, m_Item_Text_Top, m_StringFormat)
                m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                m_Item_Text_Top = m_Item_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_QTY_Text_Top = m_QTY_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Rate_Text_Top = m_Rate_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Value_Text_Top = m_Value_Text_Top + Val(m_SizeF.Height.ToString.Trim)

            End If


            'IMEI-2 OR Serial Number

            If ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("IMEI2").ToString.Trim <> "" Then
                m_Temp_Item_Text = "SR. : " & ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("IMEI2").ToString.Trim
                m_StringFormat.FormatFlags = 0

                args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Item_Text_Left, m_Item_Text_Top, m_StringFormat)
                m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                m_Item_Text_Top = m_Item_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_QTY_Text_Top = m_QTY_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Rate_Text_Top = m_Rate_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                m_Value_Text_Top = m_Value_Text_Top + Val(m_SizeF.Height.ToString.Trim)

            End If
            ' The LTOL_TAX setting is read from the first detail design row. When it is "Yes",
            ' each item with a positive first tax gets a line of the form "VAT @ rate amount". For
            ' example, tax1 5 with TAX1_RAmt 0.5 and Qty 3 prints "VAT @ 5    1.50" when
            ' Rate_Decimal is 2.
            If ds_Print_Format_Parts.Tables(0).Rows(0).Item("LTOL_TAX").ToString.Trim = "Yes" Then
                If Val(ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("tax1_Ramt")) > 0 Then
                    m_Temp_Item_Text = "VAT @ " & FormatNumber(ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("tax1").ToString.Trim, 0, TriState.True) & "    " & FormatNumber(ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("tax1_RAmt").ToString.Trim * ds_Invoice_Data.Tables(0).Rows(M_Row_Counter).Item("Qty").ToString.Trim, General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
                    m_StringFormat.FormatFlags = 0

                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Item_Text_Left, m_Item_Text_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Item_Text_Top = m_Item_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                    m_QTY_Text_Top = m_QTY_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                    m_Rate_Text_Top = m_Rate_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                    m_Value_Text_Top = m_Value_Text_Top + Val(m_SizeF.Height.ToString.Trim)
                End If
            End If
        Next


        ' Footer layout rows, used for all the total, payment and cashier captions and values
        ' below.
        m_SQLQuery = "select * from FI_RECEIPT_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' order by F_TOP"
        ds_Print_Format_Parts = GetDataSet(m_SQLQuery, M_Error)

        ' The footer starts at the lowest of the four column cursors, so it is below the longest
        ' column.
        m_Print_Top = m_Item_Text_Top

        If m_Print_Top < m_QTY_Text_Top Then m_Print_Top = m_QTY_Text_Top
        If m_Print_Top < m_Rate_Text_Top Then m_Print_Top = m_Rate_Text_Top
        If m_Print_Top < m_Value_Text_Top Then m_Print_Top = m_Value_Text_Top

        args.Graphics.DrawLine(Pens.Black, 0, CSng(m_Print_Top), M_Line_Width, CSng(m_Print_Top))


        ' A one-unit gap between the rule and the gross-amount line.
        m_Print_Top = m_Print_Top + 1
        'Print Total Amount 
        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_GROSSAMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
        args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
        m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)

        'PrintValue
        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_GROSSAMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Value_Format)

        ' Formats with the pattern the design call placed in m_Value_Format. A positive
        ' Rate_Decimal overrides this with FormatNumber.
        m_Temp_Item_Text = Format(m_Gross_Amount, m_Value_Format)
        If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
            m_Temp_Item_Text = FormatNumber(m_Gross_Amount, General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
        End If

        args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
        m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)

        ' Caption and value share one line, so the cursor advances only once.
        m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)

        'Net Discount print
        If Val(ds_Invoice_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim) <> 0 Then
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_DISCAMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
            If ds_Invoice_Data.Tables(0).Rows(0).Item("Disc_Per").ToString.Trim <> "" Then
                m_Temp_Item_Text = m_Temp_Item_Text + " (" + ds_Invoice_Data.Tables(0).Rows(0).Item("Disc_Per").ToString.Trim + "%)"
            End If
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
            m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)

            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_DISCAMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Value_Format)
            ' The trailing "-" appears only when the pattern is used; the FormatNumber branch
            ' replaces the text without it.
            m_Temp_Item_Text = Format(Val(ds_Invoice_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim), m_Value_Format) + "-"
            If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                m_Temp_Item_Text = FormatNumber(Val(ds_Invoice_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim), General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
            End If

            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
            m_SizeF_TEMP = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
            ' The line height is the larger of the caption and value heights.
            If Val(m_SizeF.Height.ToString.Trim) < Val(m_SizeF_TEMP.Height.ToString.Trim) Then
                m_SizeF = m_SizeF_TEMP
            End If

            m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)

            ' Net before tax is gross minus discount. For example, a gross of 100 with a discount
            ' of 10 gives 90.
            m_Invoice_Net_Amount = m_Gross_Amount - Val(ds_Invoice_Data.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim)

            'Print Net Amount
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_NETAMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
            m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)

            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_NETAMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Value_Format)
            ' m_Value_Format first holds the pattern returned by the design call and is then
            ' overwritten with the formatted net amount.
            m_Value_Format = Format(m_Invoice_Net_Amount, m_Value_Format)

            If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                m_Value_Format = FormatNumber(m_Invoice_Net_Amount, General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
            End If

            args.Graphics.DrawString(m_Value_Format, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
            m_SizeF = args.Graphics.MeasureString(m_Value_Format, m_Print_Font)

            m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)

        Else
            ' With no discount, the net before tax equals the gross.
            m_Invoice_Net_Amount = m_Gross_Amount

        End If


        If m_Tax_ExciseLaw_Amt_Total > 0 Then
            ' Tax lines reuse the net-amount caption and value layout slots through
            ' M_Proc_Print_Invoice_02. The caption is then replaced by the tax name read from
            ' FI_TAX_NAME.
            M_Proc_Print_Invoice_02(ds_Print_Format_Parts, "TXT_NETAMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
            m_Temp_Item_Text = m_Tax1_Name
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)

            m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)

            'Print Tax Value
            M_Proc_Print_Invoice_02(ds_Print_Format_Parts, "TXT_NETAMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat)

            ' Tax values are always formatted with FormatNumber and Rate_Decimal; no pattern is
            ' applied here.
            m_Value_Format = FormatNumber(m_Tax_ExciseLaw_Amt_Total, General_Variables.M_Company_Data.Rate_Decimal, TriState.True)

            args.Graphics.DrawString(m_Value_Format, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
            m_SizeF = args.Graphics.MeasureString(m_Value_Format, m_Print_Font)

            m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)

            ' The tax is added to the net. Continuing the example, 90 plus a first tax of 4.5
            ' gives 94.5.
            m_Invoice_Net_Amount = m_Invoice_Net_Amount + m_Tax_ExciseLaw_Amt_Total
        End If

        If m_Tax_Service_Amt_Total > 0 Then
            M_Proc_Print_Invoice_02(ds_Print_Format_Parts, "TXT_NETAMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
            m_Temp_Item_Text = m_Tax2_Name
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)

            m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)

            'Print Tax Service Value
            M_Proc_Print_Invoice_02(ds_Print_Format_Parts, "TXT_NETAMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat)

            m_Value_Format = FormatNumber(m_Tax_Service_Amt_Total, General_Variables.M_Company_Data.Rate_Decimal, TriState.True)

            args.Graphics.DrawString(m_Value_Format, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
            m_SizeF = args.Graphics.MeasureString(m_Value_Format, m_Print_Font)

            m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)

            m_Invoice_Net_Amount = m_Invoice_Net_Amount + m_Tax_Service_Amt_Total
        End If


        'Print total
        If m_Tax_ExciseLaw_Amt_Total > 0 Or m_Tax_Service_Amt_Total > 0 Then
            M_Proc_Print_Invoice_02(ds_Print_Format_Parts, "TXT_NETAMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
            args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
            m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)

            'Print Total Value
            M_Proc_Print_Invoice_02(ds_Print_Format_Parts, "TXT_NETAMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Value_Format)
            m_Value_Format = Format(m_Invoice_Net_Amount, m_Value_Format)
            If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                m_Value_Format = FormatNumber(m_Invoice_Net_Amount, General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
            End If

            args.Graphics.DrawString(m_Value_Format, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
            m_SizeF = args.Graphics.MeasureString(m_Value_Format, m_Print_Font)

            m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)

        End If
        ' A rule closes the totals. The gap after it is one text line's height, measured on the
        ' pen's ToString text in the current font.
        args.Graphics.DrawLine(Pens.Black, 0, CSng(m_Print_Top), M_Line_Width, CSng(m_Print_Top))


        m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(Pens.Black.ToString, m_Print_Font).Height.ToString.Trim)


        ' One row per settlement of this invoice, with the payment-method name and the cashier's
        ' first name fetched by subqueries. The invoice number comes from XXX_Invoice_No.
        m_SQLQuery = "select Payment_Code"
        m_SQLQuery += ",(select Name from FI_Payment_Method_Master "
        m_SQLQuery += " where code=a.Payment_code) as [PaymentMethod]"
        m_SQLQuery += ",FC_Amount_Tendered"
        m_SQLQuery += ",Currency_Conversion"
        m_SQLQuery += ",BC_Amount_Tendered"
        m_SQLQuery += ",BC_AmountPaid"
        m_SQLQuery += ",(select First_name from FI_USERMAST where User_ID=a.Cashier_log_ID) as [CashierName]"
        m_SQLQuery += " from FI_Payment_SETTLED a"
        m_SQLQuery = m_SQLQuery + " where Invoice_ID=" + XXX_Invoice_No.Trim
        ds_Payment_Data = GetDataSet(m_SQLQuery, M_Error)


        ' The whole payment block is skipped when the company Tag, trimmed and uppercased, equals
        ' this literal value.
        If General_Variables.M_Company_Data.Tag.Trim.ToUpper() <> "TORNEVEX" Then
            ' Exactly one payment with Payment_Code 1 takes the single-tender path. Any other mix
            ' of payments is listed row by row.
            If ds_Payment_Data.Tables(0).Rows.Count = 1 AndAlso ds_Payment_Data.Tables(0).Rows(0).Item("Payment_Code") = 1 Then
                ' In the single-tender path nothing is printed unless the tendered-amount caption
                ' is visible in the footer design.
                Dim m_Tendered_Visible As Boolean = M_Proc_Print_Receipt_Check_Visible_Object(ds_Print_Format_Parts, "TXT_TENDERED_AMT_TEXT", m_Print_Left)
                If m_Tendered_Visible = True Then
                    'Print Paid Tendered
                    M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_TENDERED_AMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)

                    M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_TENDERED_AMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Value_Format)
                    m_Value_Format = Format(ds_Payment_Data.Tables(0).Rows(0).Item("BC_Amount_Tendered"), m_Value_Format)
                    If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                        m_Value_Format = FormatNumber(ds_Payment_Data.Tables(0).Rows(0).Item("BC_Amount_Tendered"), General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
                    End If
                    args.Graphics.DrawString(m_Value_Format, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Value_Format, m_Print_Font)

                    m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)

                    'Cash Return Mode
                    m_Invoice_Net_Amount = Round(ds_Invoice_Data.Tables(0).Rows(0).Item("Net_Amount"), 4)
                    m_Cash_Return = Abs(Round(((ds_Invoice_Data.Tables(0).Rows(0).Item("Net_Amount") - ds_Payment_Data.Tables(0).Rows(0).Item("BC_Amount_Tendered"))), 4))

                    M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_RETURN_AMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)

                    M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_RETURN_AMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Value_Format)
                    m_Value_Format = Format(m_Cash_Return, m_Value_Format)
                    If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                        m_Value_Format = FormatNumber(m_Cash_Return, General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
                    End If

                    args.Graphics.DrawString(m_Value_Format, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Value_Format, m_Print_Font)

                    m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)
                End If
            Else
                Dim m_Payment_Type_Row As Int16
                Dim m_Tendered_Visible As Boolean = M_Proc_Print_Receipt_Check_Visible_Object(ds_Print_Format_Parts, "TXT_TENDERED_AMT_TEXT", m_Print_Left)
                ' The listing runs whether or not the caption is visible. Visibility only decides
                ' whether the left positions come from M_Proc_Print_Receipt_Get_Left_Position.
                If m_Tendered_Visible = True Or m_Tendered_Visible = False Then
                    For m_Payment_Type_Row = 0 To ds_Payment_Data.Tables(0).Rows.Count - 1
                        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_TENDERED_AMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
                        If m_Tendered_Visible = False Then
                            M_Proc_Print_Receipt_Get_Left_Position("TXT_TENDERED_AMT_TEXT", m_Print_Left)
                        End If

                        'Print Currency Type 
                        m_StringFormat.FormatFlags = 0
                        m_Temp_Item_Text = ds_Payment_Data.Tables(0).Rows(m_Payment_Type_Row).Item("PaymentMethod").ToString.Trim
                        ' The method name is uppercased and any "AED" in it is printed as "CASH".
                        m_Temp_Item_Text = m_Temp_Item_Text.ToUpper.Replace("AED", "CASH")
                        args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                        m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_TENDERED_AMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Value_Format)
                        If m_Tendered_Visible = False Then
                            M_Proc_Print_Receipt_Get_Left_Position("TXT_TENDERED_AMT_VALUE", m_Print_Left)
                        End If

                        'Print Tendered Amount
                        m_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
                        m_Value_Format = Format(ds_Payment_Data.Tables(0).Rows(m_Payment_Type_Row).Item("BC_Amount_Tendered"), m_Value_Format)
                        If Val(General_Variables.M_Company_Data.Rate_Decimal) > 0 Then
                            m_Value_Format = FormatNumber(ds_Payment_Data.Tables(0).Rows(m_Payment_Type_Row).Item("BC_Amount_Tendered"), General_Variables.M_Company_Data.Rate_Decimal, TriState.True)
                        End If
                        args.Graphics.DrawString(m_Value_Format, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                        m_SizeF = args.Graphics.MeasureString(m_Value_Format, m_Print_Font)

                        ' Adds up the tendered amounts, rounding to 4 places at each step.
                        m_Cash_Tendered = Round(m_Cash_Tendered + Round(ds_Payment_Data.Tables(0).Rows(m_Payment_Type_Row).Item("BC_Amount_Tendered"), 4), 4)

                        m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)
                    Next

                    ' Change in the multi-payment path is |sum tendered − Net_Amount|. For
                    ' example, 50 and 60 tendered against 94.5 give 15.5. It is printed only when
                    ' positive, and formatted with the design pattern alone.
                    m_Invoice_Net_Amount = Round(ds_Invoice_Data.Tables(0).Rows(0).Item("Net_Amount"), 4)
                    m_Cash_Return = Abs(Round(m_Cash_Tendered - m_Invoice_Net_Amount, 4))

                    If m_Cash_Return > 0 Then
                        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_RETURN_AMT_TEXT", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
                        args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                        m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                        M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_RETURN_AMT_VALUE", m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Value_Format)
                        m_Value_Format = Format(m_Cash_Return, m_Value_Format)
                        args.Graphics.DrawString(m_Value_Format, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                        m_SizeF = args.Graphics.MeasureString(m_Value_Format, m_Print_Font)

                        m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)
                    End If
                End If
            End If
        End If


        ' When the company setting is "Yes" and a payment exists, the first payment row's cashier
        ' name is printed.
        If General_Variables.M_Company_Data.CashierName_In_ReceiptP = "Yes" AndAlso ds_Payment_Data.Tables(0).Rows.Count > 0 Then
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, "TXT_RETURN_AMT_TEXT", m_Print_Font, 0, 0, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
            If General_Variables.M_Company_Data.Second_Language = "Arabic" Then
                ' When the second language is Arabic, a bilingual caption is used; otherwise an
                ' English-only one.
                m_Value_Format = "Cashier/اسم أمين الصندوق : " + ds_Payment_Data.Tables(0).Rows(0).Item("CashierName").ToString.Trim
            Else
                m_Value_Format = "Cashier : " + ds_Payment_Data.Tables(0).Rows(0).Item("CashierName").ToString.Trim
            End If

            ' Bold 10-point font, released by Using. The line is drawn at the left margin without
            ' a StringFormat, but its height is measured with m_Print_Font.
            Using m_Cashier_Font As New Font("Arial", 10, FontStyle.Bold)
                args.Graphics.DrawString(m_Value_Format, m_Cashier_Font, m_Print_Brush, 0, m_Print_Top, Nothing)
            End Using
            m_SizeF = args.Graphics.MeasureString(m_Value_Format, m_Print_Font)

            m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)
        End If



        ' Footer lines are the visible footer rows whose name contains Txt_Footer_Line, taken in
        ' F_TOP order.
        m_SQLQuery = "select * from FI_RECEIPT_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Footer' AND F_VISIBLE='True' and F_NAME LIKE '%Txt_Footer_Line%' order by F_TOP"
        ds_Print_Format_Parts = GetDataSet(m_SQLQuery, M_Error)

        For M_Row_Counter = 0 To ds_Print_Format_Parts.Tables(0).Rows.Count - 1
            M_Proc_Print_Receipt_02(ds_Print_Format_Parts, ds_Print_Format_Parts.Tables(0).Rows(M_Row_Counter).Item("F_NAME").ToString.Trim, m_Print_Font, 0, m_Print_Left, m_Print_Brush, m_StringFormat, m_Temp_Item_Text)
            If m_Temp_Item_Text.Trim <> "" Then
                ' The marker "LINE" draws a rule in place of text. Other non-blank text is drawn
                ' at the position the design call set.
                If m_Temp_Item_Text.Trim = "LINE" Then
                    args.Graphics.DrawLine(Pens.Black, 0, CSng(m_Print_Top), M_Line_Width, CSng(m_Print_Top))
                    M_Temp_M_print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                Else
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                End If
            End If
            ' The cursor advances after every footer row, even a blank one, by the measured height
            ' of its text.
            m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
            m_Print_Top = m_Print_Top + Val(m_SizeF.Height.ToString.Trim)
        Next

        'Call CID Master footer Note text


        Dim ds_Customer_Detail As New DataSet

        ' Looks up the customer by the invoice CustomerID, which is placed directly into the SQL
        ' text.
        m_SQLQuery = "select * from FI_Caller_Master where CallerIDNumber=" & ds_Invoice_Data.Tables(0).Rows(0).Item("CustomerID")
        ds_Customer_Detail = GetDataSet(m_SQLQuery, M_Error)
        ' If the customer query reports an error, no customer or driver details are printed.
        If M_Error.Trim = "" Then
            If ds_Customer_Detail.Tables(0).Rows.Count > 0 Then

                ' The customer block is in bold Arial 9. The font stays in effect for the rest of
                ' the routine.
                m_Print_Font = New Font("Arial", 9, FontStyle.Bold)
                args.Graphics.DrawLine(Pens.Black, 0, CSng(m_Print_Top), M_Line_Width, CSng(m_Print_Top))
                m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)

                ' A single space is drawn only to add one line of vertical space under the rule.
                m_Temp_Item_Text = " "
                args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)

                ' The driver name, if any, is printed before the customer heading.
                If ds_Invoice_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim <> "" Then
                    m_Temp_Item_Text = "Driver Nm : " & ds_Invoice_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If

                m_Temp_Item_Text = "Customer Details"
                If m_Temp_Item_Text.Trim <> "" Then
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
                ' Each name and contact field is printed only when it is not blank, and each one
                ' printed moves the cursor down one line.
                m_Temp_Item_Text = ds_Customer_Detail.Tables(0).Rows(0).Item("FName").ToString.Trim
                If m_Temp_Item_Text.Trim <> "" Then
                    m_Temp_Item_Text = "F. Name: " & m_Temp_Item_Text
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
                m_Temp_Item_Text = ds_Customer_Detail.Tables(0).Rows(0).Item("MName").ToString.Trim
                If m_Temp_Item_Text.Trim <> "" Then
                    m_Temp_Item_Text = "M. Name: " & m_Temp_Item_Text
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
                m_Temp_Item_Text = ds_Customer_Detail.Tables(0).Rows(0).Item("LName").ToString.Trim
                If m_Temp_Item_Text.Trim <> "" Then
                    m_Temp_Item_Text = "L. Name: " & m_Temp_Item_Text

                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
                m_Temp_Item_Text = ds_Customer_Detail.Tables(0).Rows(0).Item("CallerID").ToString.Trim
                If m_Temp_Item_Text.Trim <> "" Then
                    m_Temp_Item_Text = "Contact No: " & m_Temp_Item_Text
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If

                ' Address lines are printed without labels, each only when not blank.
                m_Temp_Item_Text = ds_Customer_Detail.Tables(0).Rows(0).Item("Addl1").ToString.Trim
                If m_Temp_Item_Text.Trim <> "" Then
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
                m_Temp_Item_Text = ds_Customer_Detail.Tables(0).Rows(0).Item("Addl2").ToString.Trim
                If m_Temp_Item_Text.Trim <> "" Then

                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
                m_Temp_Item_Text = ds_Customer_Detail.Tables(0).Rows(0).Item("Addl3").ToString.Trim
                If m_Temp_Item_Text.Trim <> "" Then
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
                m_Temp_Item_Text = ds_Customer_Detail.Tables(0).Rows(0).Item("Addl4").ToString.Trim
                If m_Temp_Item_Text.Trim <> "" Then
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
                m_Temp_Item_Text = ds_Customer_Detail.Tables(0).Rows(0).Item("Addl5").ToString.Trim
                If m_Temp_Item_Text.Trim <> "" Then
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If

            Else
                ' With no matching customer record, only the driver name is printed, after a rule
                ' and a blank line, and only if one is present.
                If ds_Invoice_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim <> "" Then
                    args.Graphics.DrawLine(Pens.Black, 0, CSng(m_Print_Top), M_Line_Width, CSng(m_Print_Top))
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)

                    m_Temp_Item_Text = " "
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)

                    m_Temp_Item_Text = "Driver Nm : " & ds_Invoice_Data.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim
                    args.Graphics.DrawString(m_Temp_Item_Text, m_Print_Font, m_Print_Brush, m_Print_Left, m_Print_Top, m_StringFormat)
                    m_SizeF = args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font)
                    m_Print_Top = m_Print_Top + Val(args.Graphics.MeasureString(m_Temp_Item_Text, m_Print_Font).Height.ToString.Trim)
                End If
            End If
        End If

        ' Releases every dataset created here and clears the references. ds_Tax_Master_Data has
        ' already been disposed once, after its scratch use.
        ds_Invoice_Data.Dispose()
        ds_Print_Format_Parts.Dispose()
        ds_Payment_Data.Dispose()
        ds_Printer_Display.Dispose()

        ds_Tax_Master_Data.Dispose()
        M_Invoice_Data.Dispose()
        ds_Customer_Detail.Dispose()

        ds_Invoice_Data = Nothing
        ds_Print_Format_Parts = Nothing
        ds_Payment_Data = Nothing
        ds_Printer_Display = Nothing

        ds_Tax_Master_Data = Nothing
        M_Invoice_Data = Nothing
        ds_Customer_Detail = Nothing

    End Sub
End Module
