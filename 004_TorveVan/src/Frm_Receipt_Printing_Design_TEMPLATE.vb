' Lets a user lay out a printed receipt on screen and keeps that layout in
' FI_RECEIPT_FORMAT_DESIGN, one row per control keyed by F_NAME. On load the saved rows set the
' position, caption and font of the text boxes inside three group boxes. The user then nudges
' controls with Ctrl+arrow keys or the mouse wheel and picks fonts with Ctrl+F, and each of these
' clears XX_InvoiceSaved. Saving packs each group and text box into a tagged, pipe-separated
' string, and Split_String_For_Insert turns it into an INSERT that follows a DELETE of the same
' F_NAME; Detail and Footer tops are stored as page positions and right-aligned lefts as right
' edges. Print_Invoice draws those rows on a page, the preview and print buttons save first and
' then pass a receipt number to shared printing procedures, and the header and footer logo
' rectangles live in two single-row tables.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Imports System.Web
Public Class Frm_Receipt_Printing_Design_TEMPLATE
    ''' <summary>
    ''' Decides whether Cmd_Save_Design_Click shows its success box. The preview and print buttons
    ''' set it False before they call the save, so no box interrupts printing, and the save sets it
    ''' back to True when it ends.
    ''' </summary>
    Dim XX_Display_Message_Required As Boolean

    ''' <summary>
    ''' Starts True because a freshly loaded layout matches the table. The key, key-press,
    ''' mouse-wheel and sample-caption handlers set it False. Cmd_Print_Invoice_Click saves first
    ''' only when it is False, and every save sets it True again.
    ''' </summary>
    Dim XX_InvoiceSaved As Boolean = True

    ''' <summary>
    ''' Load_Screen wires the handlers and restores the saved layout, then the logo rectangles are
    ''' read. The message flag is set True last, so a later click on the Save button reports
    ''' success.
    ''' </summary>
    Private Sub Frm_Receipt_Printing_Design_TEMPLATE_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Gives the bill-number caption a default when it is blank. Load_Screen runs next and
        ' replaces it with the saved F_TEXT when a TXT_BILL_NO row exists.
        If TXT_BILL_NO.Text.Trim = "" Then TXT_BILL_NO.Text = "Bill No"

        Call Load_Screen()
        Call Load_Logo_Data()
        XX_Display_Message_Required = True
        '==================

    End Sub
    Private Sub Proc_Print_Design(ByVal XX_Ref_no As String)
        XX_Ref_no = TXT_BILL_NO.Text.Trim
        Dim pd As New System.Drawing.Printing.PrinterSettings
        Dim Pdoc As New System.Drawing.Printing.PrintDocument
        ' A newly created PrinterSettings reports the system default printer, so the document is
        ' sent there.
        Pdoc.PrinterSettings.PrinterName = pd.PrinterName
        XX_Ref_no = TXT_BILL_NO.Text.Trim

        ' Print runs synchronously and raises PrintPage for each page. The handler is attached
        ' only for this call and removed afterwards, so no other document reuses it. Print_Invoice
        ' never sets HasMorePages, so exactly one page comes out.
        AddHandler Pdoc.PrintPage, AddressOf Print_Invoice
        Pdoc.Print()
        RemoveHandler Pdoc.PrintPage, AddressOf Print_Invoice

    End Sub
    ''' <summary>
    ''' Same steps as Proc_Print_Design: default printer, one PrintPage pass through Print_Invoice,
    ''' then the handler is detached again.
    ''' </summary>
    Private Sub Proc_Print_Invoice()

        Dim pd As New System.Drawing.Printing.PrinterSettings
        Dim Pdoc As New System.Drawing.Printing.PrintDocument
        Pdoc.PrinterSettings.PrinterName = pd.PrinterName


        AddHandler Pdoc.PrintPage, AddressOf Print_Invoice
        Pdoc.Print()
        RemoveHandler Pdoc.PrintPage, AddressOf Print_Invoice
    End Sub
    ''' <summary>
    ''' Draws every visible text box row of FI_RECEIPT_FORMAT_DESIGN at its stored left and top, using the row's font
    ''' name, size and bold flag.
    ''' </summary>
    Private Sub Print_Invoice(ByVal sender As Object, _
                       ByVal args As System.Drawing.Printing.PrintPageEventArgs)

        Dim barCodeFont As Font
        Dim barCodeArea As SizeF
        Dim Font As Font
        barCodeArea = New SizeF

        Dim Font_Added_in_Windows_New As Font
        'The font Free 3 of 9 must first be added to the Fonts folder
        'in Windows Control Panel or the .ttf file dropped into C:\Windows\Fonts
        Font_Added_in_Windows_New = New Font("Free 3 of 9", 30)
        Font = New Font("Arial", 14)

        'Text Font Defination for Bill

        Dim Font_new As Font
        Font_new = New Font("Arial", 12)
        ''''''''''''''''''''''''''''''

        Dim DS_print As New DataSet
        Dim Font_Name As String
        Dim Font_Size As Short
        Dim Font_Left As Short
        Dim Font_Top As Short
        Dim Font_Bold As System.Drawing.FontStyle
        Dim Font_Color As String
        Dim Font_Color_Object As Color
        Dim XX_Font_Name As String = ""
        Dim XX_Font_Size As Single = 0.0
        Dim XX_Col_Width As Single
        Dim sf As New System.Drawing.StringFormat
        Dim W_Condition As String = ""
        Dim strquery As String = ""
        ' Only right-aligned rows use this format. The save stored their F_LEFT as the text box's
        ' right edge (Left + Width), so those rows are drawn with right-to-left direction from
        ' that stored x.
        sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
        strquery = "select * from FI_RECEIPT_FORMAT_DESIGN "
        ' Reads every layout row, group rows included; the loop below filters them out.
        DS_print = GetDataSet(strquery, W_Condition, "", True)
        Dim XI As Short
        Dim XJ As Short
        Dim XL As Short
        Dim XX_Col_1 As String
        Dim XX_Col_2 As String
        Dim XX_Col_3 As String
        Dim XX_Col_4 As String
        Dim XX_Col_5 As String
        Dim XX_Col_6 As String
        Dim XX_Col_7 As String
        Dim XX_Col_8 As String
        Dim XX_Col_9 As String
        Dim XX_Col_10 As String

        For XI = 0 To DS_print.Tables(0).Rows.Count - 1

            ' F_VISIBLE holds Boolean.ToString of the control's Visible property, so a hidden
            ' control was saved as "False" and is not drawn.
            If DS_print.Tables(0).Rows(XI).Item("F_VISIBLE").ToString.Trim = "False" Then Continue For
            ' Group rows carry the form's name in F_REPORT_PART because their parent is the form,
            ' while text boxes carry their group's name, so only text-box rows get past this test.
            If DS_print.Tables(0).Rows(XI).Item("F_REPORT_PART").ToString.Trim = Me.Name Then Continue For

            XX_Col_1 = DS_print.Tables(0).Rows(XI).Item("F_TEXT").ToString.Trim
            ' Converted from text to Single, so a fractional stored size such as 9.75 is kept.
            XX_Font_Size = DS_print.Tables(0).Rows(XI).Item("F_FONT_SIZE").ToString.Trim

            XX_Font_Name = DS_print.Tables(0).Rows(XI).Item("F_FONT_NAME").ToString.Trim
            Font_Bold = Nothing
            ' Bold is stored as Boolean text, "True" or "False". Group rows hold "NA" and are
            ' skipped above.
            If DS_print.Tables(0).Rows(XI).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                Font_Bold = System.Drawing.FontStyle.Bold
            Else
                Font_Bold = System.Drawing.FontStyle.Regular
            End If

            Font_new = New Font(XX_Font_Name, XX_Font_Size, Font_Bold)

            ' F_LEFT and F_TOP are used as page coordinates without change. For Detail and Footer
            ' text boxes the save already added the group's Top, so no group offset is applied
            ' here.
            Font_Left = DS_print.Tables(0).Rows(XI).Item("F_LEFT").ToString.Trim
            Font_Top = DS_print.Tables(0).Rows(XI).Item("F_TOP").ToString.Trim

            ' Only the exact text "Right" (HorizontalAlignment.Right.ToString) gets the
            ' right-to-left format. "Left", "Center" and anything else are drawn from the stored
            ' left edge.
            If DS_print.Tables(0).Rows(XI).Item("F_FONT_ALIGN").ToString.Trim = "Right" Then
                ' The text is drawn in black whatever F_FONT_COLOR holds.
                args.Graphics.DrawString(XX_Col_1.Trim, Font_new, Brushes.Black, Font_Left, Font_Top, sf)
            Else
                args.Graphics.DrawString(XX_Col_1.Trim, Font_new, Brushes.Black, Font_Left, Font_Top)
            End If
            ' Each row builds its own Font, which is released here before the next row replaces
            ' it.
            Font_new.Dispose()

        Next

    End Sub
    ''' <summary>
    ''' Moves TXT_BILL_NO one pixel per key press, but only while Ctrl alone is held. ModifierKeys
    ''' must equal Keys.Control exactly, so Ctrl+Shift with an arrow does nothing. Load_Screen wires
    ''' Object_KeyDown_Event to this text box, and that handler does the same for any sender.
    ''' </summary>
    Private Sub Txt_Bill_No_KeyDown(sender As Object, e As KeyEventArgs)
        If Form.ModifierKeys = Keys.Control Then
            If e.KeyCode = Keys.Left Then
                TXT_BILL_NO.Left = TXT_BILL_NO.Left - 1
            End If
            If e.KeyCode = Keys.Up Then
                TXT_BILL_NO.Top = TXT_BILL_NO.Top - 1
            End If
            If e.KeyCode = Keys.Right Then
                TXT_BILL_NO.Left = TXT_BILL_NO.Left + 1
            End If
            If e.KeyCode = Keys.Down Then
                TXT_BILL_NO.Top = TXT_BILL_NO.Top + 1
            End If
        Else

        End If
        If Form.ModifierKeys = (Keys.Control Or Keys.Alt) Then
            If e.KeyCode = Keys.A Then
                MsgBox("ctrl+alt+A")
            End If
        End If
    End Sub

    Private Sub Txt_Bill_No_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub TXT_MODE_VALUE_TextChanged(sender As Object, e As EventArgs) Handles TXT_MODE_VALUE.TextChanged

    End Sub

    ''' <summary>
    ''' Shared KeyDown handler that Load_Screen attaches to the text boxes and to Grp_Header. Any
    ''' key marks the layout unsaved, even one that moves nothing. sender is late-bound, so Left and
    ''' Top change on whichever control raised the event, one pixel per press: three Ctrl+Right
    ''' presses turn Left 40 into 43.
    ''' </summary>
    Private Sub Object_KeyDown_Event(sender As Object, e As KeyEventArgs)
        XX_InvoiceSaved = False
        ' Exact equality with Keys.Control means arrows pressed with Ctrl+Shift or Ctrl+Alt are
        ' ignored here.
        If Form.ModifierKeys = Keys.Control Then
            If e.KeyCode = Keys.Left Then
                sender.Left = sender.Left - 1
            End If
            If e.KeyCode = Keys.Up Then
                sender.Top = sender.Top - 1
            End If
            If e.KeyCode = Keys.Right Then
                sender.Left = sender.Left + 1
            End If
            If e.KeyCode = Keys.Down Then
                sender.Top = sender.Top + 1
            End If
        Else

        End If
        If Form.ModifierKeys = (Keys.Control Or Keys.Alt) Then
            If e.KeyCode = Keys.A Then
                MsgBox("ctrl+alt+A")
            End If
        End If
        ' Enter shows the control's Tag text in the message dialog. The Tag is read through
        ' ToString, so this relies on the control having a Tag set.
        If e.KeyCode = Keys.Enter Then


            Dim EX1 As New MsgBoxThinkSoft(M_MsgBox_Title, sender.tag.ToString.Trim, "", True, 0, True)
            EX1.ShowDialog()
            EX1.Dispose()
        End If
    End Sub
    Private Sub Grp_Header_DoubleClick(sender As Object, e As EventArgs) Handles Grp_Header.DoubleClick
        MsgBox("dfdfd")
    End Sub

    Private Sub Grp_Header_Enter(sender As Object, e As EventArgs) Handles Grp_Header.Enter

    End Sub

    ''' <summary>
    ''' Writes the whole layout in a fixed order: the three group rows, then one row per TextBox in
    ''' each group, then the three option flags. Each row is deleted by F_NAME and inserted again,
    ''' so F_NAME stays unique as long as control names are unique across the groups. Only the
    ''' text-box passes report XX_ERR to the user.
    ''' </summary>
    Private Sub Cmd_Save_Design_Click(sender As Object, e As EventArgs) Handles Cmd_Save_Design.Click
        Dim XX_String As String = ""
        Dim XX_QUERY As String = ""
        Dim XX_ERR As String = ""
        With Grp_Header
            ' The tag order must match the column list in Split_String_For_Insert, because values
            ' are appended in the order the segments appear. Every segment ends with "|", which
            ' leaves an empty last item after the split.
            XX_String = "#NM#" + .Name.ToString.Trim + "|"
            XX_String = XX_String + "#NT#" + .Text.Trim + "|"
            XX_String = XX_String + "#FN#" + .Font.Name.ToString.Trim + "|"
            XX_String = XX_String + "#FS#" + .Font.Size.ToString.Trim + "|"
            XX_String = XX_String + "#T#" + .Top.ToString.Trim + "|"
            XX_String = XX_String + "#L#" + .Left.ToString.Trim + "|"
            ' Groups have no alignment, bold flag or color of their own, so these three fields
            ' hold the text NA.
            XX_String = XX_String + "#TA#" + "NA" + "|"
            XX_String = XX_String + "#FB#" + "NA" + "|"
            XX_String = XX_String + "#FC#" + "NA" + "|"
            ' A group's parent is the form, so its F_REPORT_PART is the form's name. Print_Invoice
            ' relies on this to skip group rows.
            XX_String = XX_String + "#RP#" + .Parent.Name.ToString.Trim + "|"
            XX_String = XX_String + "#VI#" + .Visible.ToString.Trim + "|" 'VISIBLE


            ' Delete followed by insert acts as a replace keyed by F_NAME. The two statements run
            ' separately, so if the insert fails the row stays missing until the next successful
            ' save.
            XX_QUERY = "DELETE FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='" + .Name.ToString.Trim + "'"
            ExecuteSQL(XX_QUERY, XX_ERR)

            XX_QUERY = Split_String_For_Insert(XX_String).ToString.Trim
            ExecuteSQL(XX_QUERY, XX_ERR)

        End With

        ' Same record for the Detail group. Its Top is the offset later added to, and subtracted
        ' from, the tops of the Detail text boxes.
        With Grp_Detail
            XX_String = "#NM#" + .Name.ToString.Trim + "|"
            XX_String = XX_String + "#NT#" + .Text.Trim + "|"
            XX_String = XX_String + "#FN#" + .Font.Name.ToString.Trim + "|"
            XX_String = XX_String + "#FS#" + .Font.Size.ToString.Trim + "|"
            XX_String = XX_String + "#T#" + .Top.ToString.Trim + "|"
            XX_String = XX_String + "#L#" + .Left.ToString.Trim + "|"
            XX_String = XX_String + "#TA#" + "NA" + "|"
            XX_String = XX_String + "#FB#" + "NA" + "|"
            XX_String = XX_String + "#FC#" + "NA" + "|"
            XX_String = XX_String + "#RP#" + .Parent.Name.ToString.Trim + "|"
            XX_String = XX_String + "#VI#" + .Visible.ToString.Trim + "|" 'VISIBLE


            XX_QUERY = "DELETE FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='" + .Name.ToString.Trim + "'"
            ExecuteSQL(XX_QUERY, XX_ERR)

            XX_QUERY = Split_String_For_Insert(XX_String).ToString.Trim
            ExecuteSQL(XX_QUERY, XX_ERR)

        End With
        ' Footer group record. Its Top plays the same role for the footer text boxes.
        With Grp_Footer
            XX_String = "#NM#" + .Name.ToString.Trim + "|"
            XX_String = XX_String + "#NT#" + .Text.Trim + "|"
            XX_String = XX_String + "#FN#" + .Font.Name.ToString.Trim + "|"
            XX_String = XX_String + "#FS#" + .Font.Size.ToString.Trim + "|"
            XX_String = XX_String + "#T#" + .Top.ToString.Trim + "|"
            XX_String = XX_String + "#L#" + .Left.ToString.Trim + "|"
            XX_String = XX_String + "#TA#" + "NA" + "|"
            XX_String = XX_String + "#FB#" + "NA" + "|"
            XX_String = XX_String + "#FC#" + "NA" + "|"
            XX_String = XX_String + "#RP#" + .Parent.Name.ToString.Trim + "|"
            XX_String = XX_String + "#VI#" + .Visible.ToString.Trim + "|" 'VISIBLE


            XX_QUERY = "DELETE FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='" + .Name.ToString.Trim + "'"
            ExecuteSQL(XX_QUERY, XX_ERR)

            XX_QUERY = Split_String_For_Insert(XX_String).ToString.Trim
            ExecuteSQL(XX_QUERY, XX_ERR)

        End With
        '-------------------------
        Dim Cont As Control
        Dim TB As TextBox
        ' Header text boxes store their own Top and Left without Grp_Header's position. This
        ' differs from the Detail and Footer passes below, which add their group's Top.
        For Each Cont In Grp_Header.Controls
            If TypeOf Cont Is TextBox Then
                TB = New TextBox
                ' TB is the same control typed as TextBox, so TextAlign and ForeColor can be read
                ' from it.
                TB = Cont
                With Cont
                    XX_String = "#NM#" + .Name.ToString.Trim + "|"
                    XX_String = XX_String + "#NT#" + .Text.Trim + "|"
                    XX_String = XX_String + "#FN#" + .Font.Name.ToString.Trim + "|"
                    XX_String = XX_String + "#FS#" + .Font.Size.ToString.Trim + "|"
                    XX_String = XX_String + "#T#" + .Top.ToString.Trim + "|"
                    ' A right-aligned box stores its right edge: Left 200 with Width 80 is saved
                    ' as 280. Load_Screen subtracts the width again, and Print_Invoice draws from
                    ' that edge.
                    If TB.TextAlign.ToString.Trim = "Right" Then
                        XX_String = XX_String + "#L#" + (Val(.Left.ToString.Trim) + Val(.Width.ToString.Trim)).ToString.Trim + "|"
                    Else
                        XX_String = XX_String + "#L#" + .Left.ToString.Trim + "|"
                    End If
                    XX_String = XX_String + "#TA#" + TB.TextAlign.ToString.Trim + "|"
                    XX_String = XX_String + "#FB#" + TB.Font.Bold.ToString.Trim + "|"
                    ' Color.Name gives the name of a known color such as Black, or a hexadecimal
                    ' ARGB string for a custom color.
                    XX_String = XX_String + "#FC#" + TB.ForeColor.Name.Trim + "|"
                    XX_String = XX_String + "#RP#" + .Parent.Name.ToString.Trim + "|"
                    XX_String = XX_String + "#VI#" + .Visible.ToString.Trim + "|" 'VISIBLE

                    XX_QUERY = "DELETE FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='" + .Name.ToString.Trim + "'"
                    ExecuteSQL(XX_QUERY, XX_ERR)

                    XX_QUERY = Split_String_For_Insert(XX_String).ToString.Trim
                    ExecuteSQL(XX_QUERY, XX_ERR)

                    ' XX_ERR is filled by ExecuteSQL. When it is not empty, a dialog is shown for
                    ' this control and the loop goes on with the next one.
                    If XX_ERR.Trim <> "" Then
                        Dim E5 As New MsgBoxThinkSoft(M_MsgBox_Title, XX_ERR, "", True, 0, True)
                        E5.ShowDialog()
                        E5.Dispose()
                    End If

                End With
            Else
            End If

        Next
        For Each Cont In Grp_Detail.Controls
            If TypeOf Cont Is TextBox Then
                TB = New TextBox
                TB = Cont
                With Cont
                    XX_String = "#NM#" + .Name.ToString.Trim + "|"
                    XX_String = XX_String + "#NT#" + .Text.Trim + "|"
                    XX_String = XX_String + "#FN#" + .Font.Name.ToString.Trim + "|"
                    XX_String = XX_String + "#FS#" + .Font.Size.ToString.Trim + "|"
                    ' The stored top is a page position: the child's Top plus Grp_Detail.Top, for
                    ' example 15 + 120 = 135. Load_Screen subtracts the group's loaded Top to get
                    ' 15 back.
                    XX_String = XX_String + "#T#" + CStr(Val(.Top.ToString.Trim) + Val(Grp_Detail.Top.ToString.Trim).ToString.Trim) + "|" 'code for added the group top
                    If TB.TextAlign.ToString.Trim = "Right" Then
                        XX_String = XX_String + "#L#" + (Val(.Left.ToString.Trim) + Val(.Width.ToString.Trim)).ToString.Trim + "|"
                    Else
                        XX_String = XX_String + "#L#" + .Left.ToString.Trim + "|"
                    End If

                    XX_String = XX_String + "#TA#" + TB.TextAlign.ToString.Trim + "|"
                    XX_String = XX_String + "#FB#" + TB.Font.Bold.ToString.Trim + "|"
                    XX_String = XX_String + "#FC#" + TB.ForeColor.Name.Trim + "|"
                    XX_String = XX_String + "#RP#" + .Parent.Name.ToString.Trim + "|"
                    XX_String = XX_String + "#VI#" + .Visible.ToString.Trim + "|" 'VISIBLE

                    XX_QUERY = "DELETE FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='" + .Name.ToString.Trim + "'"
                    ExecuteSQL(XX_QUERY, XX_ERR)

                    XX_QUERY = Split_String_For_Insert(XX_String).ToString.Trim
                    ExecuteSQL(XX_QUERY, XX_ERR)

                    If XX_ERR.Trim <> "" Then
                        Dim E5 As New MsgBoxThinkSoft(M_MsgBox_Title, XX_ERR, "", True, 0, True)
                        E5.ShowDialog()
                        E5.Dispose()
                    End If

                End With
            Else
            End If

        Next
        '------------------------------------
        For Each Cont In Grp_Footer.Controls
            If TypeOf Cont Is TextBox Then
                TB = New TextBox
                TB = Cont
                With Cont
                    XX_String = "#NM#" + .Name.ToString.Trim + "|"
                    XX_String = XX_String + "#NT#" + .Text.Trim + "|"
                    XX_String = XX_String + "#FN#" + .Font.Name.ToString.Trim + "|"
                    XX_String = XX_String + "#FS#" + .Font.Size.ToString.Trim + "|"
                    ' Footer tops add Grp_Footer.Top in the same way, so moving the footer group
                    ' moves every footer line on the page.
                    XX_String = XX_String + "#T#" + CStr(Val(.Top.ToString.Trim) + Val(Grp_Footer.Top.ToString.Trim).ToString.Trim) + "|"
                    If TB.TextAlign.ToString.Trim = "Right" Then
                        XX_String = XX_String + "#L#" + (Val(.Left.ToString.Trim) + Val(.Width.ToString.Trim)).ToString.Trim + "|"
                    Else
                        XX_String = XX_String + "#L#" + .Left.ToString.Trim + "|"
                    End If

                    XX_String = XX_String + "#TA#" + TB.TextAlign.ToString.Trim + "|"
                    XX_String = XX_String + "#FB#" + TB.Font.Bold.ToString.Trim + "|"
                    XX_String = XX_String + "#FC#" + TB.ForeColor.Name.Trim + "|"
                    XX_String = XX_String + "#RP#" + .Parent.Name.ToString.Trim + "|"
                    XX_String = XX_String + "#VI#" + .Visible.ToString.Trim + "|" 'VISIBLE

                    XX_QUERY = "DELETE FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='" + .Name.ToString.Trim + "'"
                    ExecuteSQL(XX_QUERY, XX_ERR)

                    XX_QUERY = Split_String_For_Insert(XX_String).ToString.Trim
                    ExecuteSQL(XX_QUERY, XX_ERR)

                    If XX_ERR.Trim <> "" Then
                        Dim E5 As New MsgBoxThinkSoft(M_MsgBox_Title, XX_ERR, "", True, 0, True)
                        E5.ShowDialog()
                        E5.Dispose()
                    End If

                End With
            Else
            End If

        Next


        ' These UPDATEs have no WHERE clause, so every row, including the ones just inserted, gets
        ' the same flag value. Load_Screen reads the flags from the first row only. Running the
        ' updates after the inserts is what gives the new rows their flags.
        If Chk_LTOL_TAX.Checked = True Then
            XX_QUERY = "update FI_RECEIPT_FORMAT_DESIGN set "
            XX_QUERY = XX_QUERY & " LTOL_TAX='Yes'"
        Else
            XX_QUERY = "update FI_RECEIPT_FORMAT_DESIGN set "
            XX_QUERY = XX_QUERY & " LTOL_TAX='No'"
        End If
        ExecuteSQL(XX_QUERY, XX_ERR)

        'Amt_WO_TAX_For_In_Method 
        If Chk_Amt_WO_TAX_For_In_Method.Checked = True Then
            XX_QUERY = "update FI_RECEIPT_FORMAT_DESIGN set "
            XX_QUERY = XX_QUERY & " Amt_WO_TAX_For_In_Method='Yes'"
        Else
            XX_QUERY = "update FI_RECEIPT_FORMAT_DESIGN set "
            XX_QUERY = XX_QUERY & " Amt_WO_TAX_For_In_Method='No'"
        End If
        ExecuteSQL(XX_QUERY, XX_ERR)

        'KOT_No_Required
        If Chk_KOT_No_Required.Checked = True Then
            XX_QUERY = "update FI_RECEIPT_FORMAT_DESIGN set "
            XX_QUERY = XX_QUERY & " KOT_No_Required='Yes'"
        Else
            XX_QUERY = "update FI_RECEIPT_FORMAT_DESIGN set "
            XX_QUERY = XX_QUERY & " KOT_No_Required='No'"
        End If
        ExecuteSQL(XX_QUERY, XX_ERR)

        ' The success box appears only for a direct save, because the print buttons clear the flag
        ' first. Both flags are then reset, so the next direct save reports again and a print
        ' without changes skips the save.
        If XX_Display_Message_Required = True Then MsgBox("Successfully save design..........!", vbInformation + vbOKOnly, M_MsgBox_Title)
        XX_InvoiceSaved = True
        XX_Display_Message_Required = True

    End Sub


    ''' <summary>
    ''' Turns one tagged string from Cmd_Save_Design_Click into an INSERT for
    ''' FI_RECEIPT_FORMAT_DESIGN. Segments are recognised by their tag, not by their position, but
    ''' values are appended in segment order. The caller must therefore send NM, NT, FN, FS, T, L,
    ''' TA, FB, FC, RP and VI in the same order as the column list below.
    ''' </summary>
    Private Function Split_String_For_Insert(ByVal X_Line As String) As String
        Dim XX_QUERY As String = ""


        ' A string that ends in "|" splits into one more item than it has segments. The loop stops
        ' at UBound - 1, so that trailing empty item is ignored.
        Dim SplitData() As String = X_Line.Split("|")

        XX_QUERY = "insert into FI_RECEIPT_FORMAT_DESIGN("
        XX_QUERY = XX_QUERY + "F_NAME"
        XX_QUERY = XX_QUERY + ",F_TEXT"
        XX_QUERY = XX_QUERY + ",F_FONT_NAME"
        XX_QUERY = XX_QUERY + ",F_FONT_SIZE"
        XX_QUERY = XX_QUERY + ",F_TOP"
        XX_QUERY = XX_QUERY + ",F_LEFT"
        XX_QUERY = XX_QUERY + ",F_FONT_ALIGN"
        XX_QUERY = XX_QUERY + ",F_FONT_BOLD_Y_N"
        XX_QUERY = XX_QUERY + ",F_FONT_COLOR"
        XX_QUERY = XX_QUERY + ",F_REPORT_PART"
        XX_QUERY = XX_QUERY + ",F_VISIBLE"
        XX_QUERY = XX_QUERY + ") values("

        For XI As Short = 0 To UBound(SplitData) - 1
            ' NM comes first and is the only value without a leading comma. InStr with
            ' CompareMethod.Text finds the tag anywhere in the segment and ignores case.
            If InStr(SplitData(XI), "#NM#", CompareMethod.Text) > 0 Then
                ' SQL Server literals get the N prefix so Unicode text, such as the Arabic sample
                ' captions, is kept. The Access path writes a plain literal.
                If M_MS_Access_Database = True Then
                    XX_QUERY = XX_QUERY + "'" & Replace(SplitData(XI), "#NM#", "") & "'"
                Else
                    XX_QUERY = XX_QUERY + "N'" & Replace(SplitData(XI), "#NM#", "") & "'"
                End If
            End If
            If InStr(SplitData(XI), "#NT#", CompareMethod.Text) > 0 Then
                If M_MS_Access_Database = True Then
                    ' Single quotes in the caption are doubled so the literal stays closed: it's
                    ' becomes 'it''s'.
                    XX_QUERY = XX_QUERY + ",'" & Replace(Replace(SplitData(XI), "#NT#", ""), "'", "''") & "'"
                Else
                    XX_QUERY = XX_QUERY + ",N'" & Replace(Replace(SplitData(XI), "#NT#", ""), "'", "''") & "'"
                End If
            End If

            If InStr(SplitData(XI), "#FN#", CompareMethod.Text) > 0 Then
                XX_QUERY = XX_QUERY + ",'" & Replace(SplitData(XI), "#FN#", "") & "'"
            End If
            ' The font size goes in without quotes. A decimal comma from the current culture is
            ' turned into a dot, so 8,25 is written as 8.25.
            If InStr(SplitData(XI), "#FS#", CompareMethod.Text) > 0 Then
                XX_QUERY = XX_QUERY + "," & Replace(Replace(SplitData(XI), "#FS#", ""), ",", ".")
            End If
            ' Top and Left go in as unquoted whole numbers taken straight from the control.
            If InStr(SplitData(XI), "#T#", CompareMethod.Text) > 0 Then
                XX_QUERY = XX_QUERY + "," & Replace(SplitData(XI), "#T#", "")
            End If
            If InStr(SplitData(XI), "#L#", CompareMethod.Text) > 0 Then
                XX_QUERY = XX_QUERY + "," & Replace(SplitData(XI), "#L#", "")
            End If
            If InStr(SplitData(XI), "#TA#", CompareMethod.Text) > 0 Then
                XX_QUERY = XX_QUERY + ",'" & Replace(SplitData(XI), "#TA#", "") & "'"
            End If
            If InStr(SplitData(XI), "#FB#", CompareMethod.Text) > 0 Then
                XX_QUERY = XX_QUERY + ",'" & Replace(SplitData(XI), "#FB#", "") & "'"
            End If
            If InStr(SplitData(XI), "#FC#", CompareMethod.Text) > 0 Then
                XX_QUERY = XX_QUERY + ",'" & Replace(SplitData(XI), "#FC#", "") & "'"
            End If
            If InStr(SplitData(XI), "#RP#", CompareMethod.Text) > 0 Then
                XX_QUERY = XX_QUERY + ",'" & Replace(SplitData(XI), "#RP#", "") & "'"
            End If
            If InStr(SplitData(XI), "#VI#", CompareMethod.Text) > 0 Then
                XX_QUERY = XX_QUERY + ",'" & Replace(SplitData(XI), "#VI#", "") & "'"
            End If

        Next

        ' Closes the values list. A SQL Server header box gives, for example,
        ' values(N'TXT_MODE',N'Mode','Arial',9,40,12,'Left','False','Black','Grp_Header','True').
        XX_QUERY = XX_QUERY + ")"
        Return XX_QUERY.ToString.Trim
    End Function
    ''' <summary>
    ''' Always saves first with the success box suppressed, even when XX_InvoiceSaved is True, so
    ''' the preview matches the screen. Val returns 0 for empty or non-numeric input, so such input,
    ''' like zero or a negative number, stops the preview here.
    ''' </summary>
    Private Sub Cmd_Print_Preview_Click(sender As Object, e As EventArgs) Handles Cmd_Print_Preview.Click
        XX_Display_Message_Required = False
        Call Cmd_Save_Design_Click(Nothing, Nothing)
        Dim XX_Ref_no As String = ""

        Dim F1 As New Frm_Multi_Qty("Please Enter Receipt No.......", 0.0, False)
        F1.ShowDialog()
        XX_Ref_no = F1.XX_Entered_String
        If Val(XX_Ref_no) <= 0 Then Return
        XXX_Invoice_Receipt_Image_File = My.Application.Info.DirectoryPath + "\TestImages"
        XXX_Invoice_No = CLng(XX_Ref_no)
        ' Str puts a space in front of a positive number, and Trim removes it. The number is then
        ' padded from the left and cut to eight characters: 1234 becomes REC_00001234.jpg under
        ' TestImages.
        XXX_Invoice_Receipt_Image_File = XXX_Invoice_Receipt_Image_File & "\REC_" & Strings.Right("000000" + Str(XXX_Invoice_No).ToString.Trim, 8).ToString & ".jpg"
        ' The shared procedure receives the entered text and the current station's id.
        M_Proc_Print_Receipt_IMAGE(XX_Ref_no.Trim, M_FI_StationMaster.StationID)

        ' The existence check uses XXX_Invoice_Receipt_Created_Image_File, not the path built
        ' above. If that file is missing, a message is shown instead of the image viewer.
        If My.Computer.FileSystem.FileExists(XXX_Invoice_Receipt_Created_Image_File) = True Then
            Dim F_I_Disp As New Frm_Image_Display(XXX_Invoice_Receipt_Created_Image_File, "ReceiptDesign")
            F_I_Disp.ShowDialog()
            F_I_Disp.Dispose()
        Else
            MsgBox("File not created.....!", vbInformation + vbOKOnly, M_MsgBox_Title)
            Return
        End If

    End Sub

    ''' <summary>
    ''' Saves only when something changed, with the success box suppressed, then asks for a receipt
    ''' number and prints it through M_Proc_Print_Receipt.
    ''' </summary>
    Private Sub Cmd_Print_Invoice_Click(sender As Object, e As EventArgs) Handles Cmd_Print_Invoice.Click
        XX_Display_Message_Required = False
        ' The save is skipped when nothing was flagged as changed. XX_InvoiceSaved is cleared by
        ' the key handlers, mouse-wheel moves of a group and the sample captions.
        If XX_InvoiceSaved = False Then
            Call Cmd_Save_Design_Click(Nothing, Nothing)
        End If
        XX_Display_Message_Required = True
        Dim XX_Ref_no As String = ""

        Dim F1 As New Frm_Multi_Qty("Please Enter Receipt No.......", 0.0, False)
        F1.ShowDialog()
        XX_Ref_no = F1.XX_Entered_String
        ' Empty, zero, negative or non-numeric input ends here without printing.
        If Val(XX_Ref_no) <= 0 Then Return
        M_Proc_Print_Receipt(XX_Ref_no.Trim)

    End Sub

    ''' <summary>
    ''' Attaches the move and font handlers, then restores the saved layout. Group positions are
    ''' loaded before their text boxes because Detail and Footer child tops are worked out from the
    ''' group's current Top. With an empty table it returns right after the wiring, and the layout
    ''' from the form designer stays in place.
    ''' </summary>
    Private Sub Load_Screen()

        AddHandler TXT_BILL_NO.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_BILL_NO.KeyPress, AddressOf Font_Selection

        AddHandler Txt_Bill_No_Value.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_Bill_No_Value.KeyPress, AddressOf Font_Selection

        ' Grp_Header gets the move handler only, so the header group itself can be nudged with
        ' Ctrl+arrow keys but has no font shortcut.
        AddHandler Grp_Header.KeyDown, AddressOf Object_KeyDown_Event

        AddHandler TXT_CO_LINE1.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_CO_LINE1.KeyPress, AddressOf Font_Selection
        AddHandler TXT_CO_LINE2.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_CO_LINE2.KeyPress, AddressOf Font_Selection
        AddHandler TXT_CO_LINE3.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_CO_LINE3.KeyPress, AddressOf Font_Selection
        AddHandler TXT_CO_LINE4.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_CO_LINE4.KeyPress, AddressOf Font_Selection
        AddHandler TXT_CO_LINE5.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_CO_LINE5.KeyPress, AddressOf Font_Selection

        AddHandler TXT_INVOICE_TITLE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_INVOICE_TITLE.KeyPress, AddressOf Font_Selection

        AddHandler TXT_BILL_DATE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_BILL_DATE.KeyPress, AddressOf Font_Selection
        AddHandler TXT_BILL_DATE_VALUE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_BILL_DATE_VALUE.KeyPress, AddressOf Font_Selection

        AddHandler TXT_MODE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_MODE.KeyPress, AddressOf Font_Selection
        AddHandler TXT_MODE_VALUE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_MODE_VALUE.KeyPress, AddressOf Font_Selection
        AddHandler TXT_LINE1.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_LINE1.KeyPress, AddressOf Font_Selection

        '========

        AddHandler TXT_ITEM_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_ITEM_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_QTY_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_QTY_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_RATE_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_RATE_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_VALUE_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_VALUE_TEXT.KeyPress, AddressOf Font_Selection

        AddHandler TXT_GROSSAMT_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_GROSSAMT_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_GROSSAMT_VALUE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_GROSSAMT_VALUE.KeyPress, AddressOf Font_Selection
        AddHandler TXT_DISCAMT_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_DISCAMT_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_DISCAMT_VALUE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_DISCAMT_VALUE.KeyPress, AddressOf Font_Selection
        AddHandler TXT_NETAMT_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_NETAMT_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_NETAMT_VALUE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_NETAMT_VALUE.KeyPress, AddressOf Font_Selection

        AddHandler Txt_Footer_Line1.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_Footer_Line1.KeyPress, AddressOf Font_Selection

        AddHandler Txt_Footer_Line2.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_Footer_Line2.KeyPress, AddressOf Font_Selection

        AddHandler Txt_Footer_Line3.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_Footer_Line3.KeyPress, AddressOf Font_Selection

        AddHandler Txt_Footer_Line4.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_Footer_Line4.KeyPress, AddressOf Font_Selection

        AddHandler Txt_Footer_Line5.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_Footer_Line5.KeyPress, AddressOf Font_Selection

        AddHandler Txt_Footer_Line6.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_Footer_Line6.KeyPress, AddressOf Font_Selection


        '==============

        AddHandler TXT_TENDERED_AMT_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_TENDERED_AMT_TEXT.KeyPress, AddressOf Font_Selection

        AddHandler TXT_TENDERED_AMT_VALUE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_TENDERED_AMT_VALUE.KeyPress, AddressOf Font_Selection

        AddHandler TXT_RETURN_AMT_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_RETURN_AMT_TEXT.KeyPress, AddressOf Font_Selection

        AddHandler TXT_RETURN_AMT_VALUE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_RETURN_AMT_VALUE.KeyPress, AddressOf Font_Selection

        ' The two VAT boxes get only the font handler, so Ctrl+arrow keys do not move them.
        AddHandler TXT_VAT_VALUE_TEXT.KeyPress, AddressOf Font_Selection

        AddHandler TXT_VAT_VALUE_VALUE.KeyPress, AddressOf Font_Selection

        Dim DS_Verify As New DataSet
        Dim XX_ERR As String = ""
        Dim Strquery As String = ""
        Dim DS_print As DataSet = New DataSet
        Strquery = "select * FROM FI_RECEIPT_FORMAT_DESIGN "
        DS_Verify = GetDataSet(Strquery, XX_ERR, "", True)
        ' No rows means nothing has been saved yet, so the check boxes and positions keep their
        ' designed values.
        If DS_Verify.Tables(0).Rows.Count = 0 Then
            Return
        End If

        ' A save writes the same flag values to every row, so the first row stands for all of
        ' them.
        If DS_Verify.Tables(0).Rows(0).Item("LTOL_TAX").ToString.Trim = "Yes" Then
            Chk_LTOL_TAX.Checked = True
        Else
            Chk_LTOL_TAX.Checked = False
        End If

        If DS_Verify.Tables(0).Rows(0).Item("Amt_WO_TAX_For_In_Method").ToString.Trim = "Yes" Then
            Chk_Amt_WO_TAX_For_In_Method.Checked = True
        Else
            Chk_Amt_WO_TAX_For_In_Method.Checked = False
        End If
        If DS_Verify.Tables(0).Rows(0).Item("KOT_No_Required").ToString.Trim = "Yes" Then
            Chk_KOT_No_Required.Checked = True
        Else
            Chk_KOT_No_Required.Checked = False
        End If

        ' Group rows are looked up by their fixed control names. A missing row leaves that group
        ' where the form designer put it.
        Strquery = "SELECT * FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='Grp_Header'"
        DS_Verify = GetDataSet(Strquery, XX_ERR, "", True)
        If DS_Verify.Tables(0).Rows.Count > 0 Then
            Grp_Header.Top = DS_Verify.Tables(0).Rows(0).Item("F_TOP").ToString.Trim
            Grp_Header.Left = DS_Verify.Tables(0).Rows(0).Item("F_LEFT").ToString.Trim
        End If

        Strquery = "SELECT * FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='Grp_Detail'"
        DS_Verify = GetDataSet(Strquery, XX_ERR, "", True)
        If DS_Verify.Tables(0).Rows.Count > 0 Then
            Grp_Detail.Top = DS_Verify.Tables(0).Rows(0).Item("F_TOP").ToString.Trim
            Grp_Detail.Left = DS_Verify.Tables(0).Rows(0).Item("F_LEFT").ToString.Trim
        End If

        Strquery = "SELECT * FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME='Grp_Footer'"
        DS_Verify = GetDataSet(Strquery, XX_ERR, "", True)
        If DS_Verify.Tables(0).Rows.Count > 0 Then
            Grp_Footer.Top = DS_Verify.Tables(0).Rows(0).Item("F_TOP").ToString.Trim
            Grp_Footer.Left = DS_Verify.Tables(0).Rows(0).Item("F_LEFT").ToString.Trim
        End If

        Dim X_I, XX_J, XX_L As Short

        Strquery = "select * FROM FI_RECEIPT_FORMAT_DESIGN "
        DS_print = GetDataSet(Strquery, XX_ERR, "", True)

        If DS_print.Tables(0).Rows.Count = 0 Then
            Return
        End If
        'Group Header
        For X_I = 0 To DS_print.Tables(0).Rows.Count - 1
            For Each Cont As Control In Grp_Header.Controls
                Dim TB As New TextBox
                ' TB is only used to read TextAlign. The cast expects every child of the group to
                ' be a TextBox.
                TB = Cont
                If Cont.Name.Trim = DS_print.Tables(0).Rows(X_I).Item("F_NAME").ToString.Trim Then
                    If TB.TextAlign.ToString.Trim = "Right" Then
                        ' Reverses the right-edge storage of the save: 280 with a current Width of
                        ' 80 gives Left 200. If the width has changed since the save, the box
                        ' shifts by the difference.
                        Cont.Left = Val(DS_print.Tables(0).Rows(X_I).Item("F_LEFT").ToString.Trim) - Val(Cont.Width)
                    Else
                        Cont.Left = DS_print.Tables(0).Rows(X_I).Item("F_LEFT").ToString.Trim
                    End If

                    ' Header tops were saved without the group offset, so they are applied as they
                    ' are.
                    Cont.Top = DS_print.Tables(0).Rows(X_I).Item("F_TOP").ToString.Trim
                    Cont.Text = DS_print.Tables(0).Rows(X_I).Item("F_TEXT").ToString.Trim
                    If DS_print.Tables(0).Rows(X_I).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                        ' CSng keeps the fraction of the stored size, as Print_Invoice does.
                        Cont.Font = New Font(DS_print.Tables(0).Rows(X_I).Item("F_FONT_NAME").ToString.Trim, CSng(DS_print.Tables(0).Rows(X_I).Item("F_FONT_SIZE")), FontStyle.Bold)
                    Else
                        Cont.Font = New Font(DS_print.Tables(0).Rows(X_I).Item("F_FONT_NAME").ToString.Trim, CSng(DS_print.Tables(0).Rows(X_I).Item("F_FONT_SIZE")), FontStyle.Regular)
                    End If
                End If
            Next

            For Each Cont As Control In Grp_Detail.Controls
                Dim TB As New TextBox
                TB = Cont
                If Cont.Name.Trim = DS_print.Tables(0).Rows(X_I).Item("F_NAME").ToString.Trim Then
                    ' Saved tops are page positions, so the group's Top, restored above, is
                    ' subtracted: 135 - 120 = 15.
                    Cont.Top = DS_print.Tables(0).Rows(X_I).Item("F_TOP").ToString.Trim - Grp_Detail.Top
                    If TB.TextAlign.ToString.Trim = "Right" Then
                        Cont.Left = Val(DS_print.Tables(0).Rows(X_I).Item("F_LEFT").ToString.Trim) - Val(Cont.Width)
                    Else
                        Cont.Left = DS_print.Tables(0).Rows(X_I).Item("F_LEFT").ToString.Trim
                    End If

                    Cont.Text = DS_print.Tables(0).Rows(X_I).Item("F_TEXT").ToString.Trim
                    If DS_print.Tables(0).Rows(X_I).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                        Cont.Font = New Font(DS_print.Tables(0).Rows(X_I).Item("F_FONT_NAME").ToString.Trim, CSng(DS_print.Tables(0).Rows(X_I).Item("F_FONT_SIZE")), FontStyle.Bold)
                    Else
                        Cont.Font = New Font(DS_print.Tables(0).Rows(X_I).Item("F_FONT_NAME").ToString.Trim, CSng(DS_print.Tables(0).Rows(X_I).Item("F_FONT_SIZE")), FontStyle.Regular)
                    End If
                End If
            Next
            For Each Cont As Control In Grp_Footer.Controls
                Dim TB As New TextBox
                TB = Cont
                If Cont.Name.Trim = DS_print.Tables(0).Rows(X_I).Item("F_NAME").ToString.Trim Then
                    ' Same conversion against Grp_Footer.Top, which was also restored before this
                    ' loop.
                    Cont.Top = DS_print.Tables(0).Rows(X_I).Item("F_TOP").ToString.Trim - Grp_Footer.Top
                    If TB.TextAlign.ToString.Trim = "Right" Then
                        Cont.Left = Val(DS_print.Tables(0).Rows(X_I).Item("F_LEFT").ToString.Trim) - Val(Cont.Width)
                    Else
                        Cont.Left = DS_print.Tables(0).Rows(X_I).Item("F_LEFT").ToString.Trim
                    End If

                    Cont.Text = DS_print.Tables(0).Rows(X_I).Item("F_TEXT").ToString.Trim
                    If DS_print.Tables(0).Rows(X_I).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                        Cont.Font = New Font(DS_print.Tables(0).Rows(X_I).Item("F_FONT_NAME").ToString.Trim, CSng(DS_print.Tables(0).Rows(X_I).Item("F_FONT_SIZE")), FontStyle.Bold)
                    Else
                        Cont.Font = New Font(DS_print.Tables(0).Rows(X_I).Item("F_FONT_NAME").ToString.Trim, CSng(DS_print.Tables(0).Rows(X_I).Item("F_FONT_SIZE")), FontStyle.Regular)
                    End If
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Each wheel event moves the group one pixel, whatever the size of Delta; rolling forward
    ''' moves it up. Header text boxes are saved without the group's Top, so this move changes only
    ''' the Grp_Header row, not where the header lines print.
    ''' </summary>
    Private Sub Grp_Header_MouseWheel(sender As Object, e As MouseEventArgs) Handles Grp_Header.MouseWheel
        XX_InvoiceSaved = False
        If e.Delta > 0 Then
            Grp_Header.Top = Grp_Header.Top - 1
        Else
            Grp_Header.Top = Grp_Header.Top + 1
        End If
    End Sub

    Private Sub Grp_Detail_Enter(sender As Object, e As EventArgs) Handles Grp_Detail.Enter

    End Sub

    ''' <summary>
    ''' Moving Detail shifts the saved top of every Detail text box by the same number of pixels on
    ''' the next save.
    ''' </summary>
    Private Sub Grp_Detail_MouseWheel(sender As Object, e As MouseEventArgs) Handles Grp_Detail.MouseWheel
        XX_InvoiceSaved = False
        If e.Delta > 0 Then
            Grp_Detail.Top = Grp_Detail.Top - 1
        Else
            Grp_Detail.Top = Grp_Detail.Top + 1
        End If
    End Sub

    ''' <summary>
    ''' Same one-pixel step for the footer, and on the next save it shifts every footer line's
    ''' printed top.
    ''' </summary>
    Private Sub Grp_Footer_MouseWheel(sender As Object, e As MouseEventArgs) Handles Grp_Footer.MouseWheel
        XX_InvoiceSaved = False
        If e.Delta > 0 Then
            Grp_Footer.Top = Grp_Footer.Top - 1
        Else
            Grp_Footer.Top = Grp_Footer.Top + 1
        End If
    End Sub
    ''' <summary>
    ''' KeyPress filter that lets through only #, comma, dot, 0 and Backspace. Any other key is
    ''' marked handled, so the text box ignores it.
    ''' </summary>
    Private Sub Check_Key(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim AllowedChars As String = "#,.0"
        Try
            If AllowedChars.IndexOf(e.KeyChar) = -1 Then

                ' Backspace (code 8) survives Trim and is allowed. A space trims to an empty
                ' string, Asc then throws, and the Catch blocks it like any other key.
                If Asc(e.KeyChar.ToString.Trim) = 8 Then
                    Return
                End If
                e.Handled = True
            Else

            End If

        Catch ex As Exception
            e.Handled = True
        End Try

    End Sub

    ''' <summary>
    ''' Fills the header logo fields from the first row of FI_Logo_Picture_Printing, then the footer
    ''' fields from FI_Logo_Footer_Picture_Printing. A query error or an empty header table shows a
    ''' message and exits, so the footer fields are not loaded either.
    ''' </summary>
    Private Sub Load_Logo_Data()
        Dim XX_QUERY As String = ""
        Dim XX_ERR As String = ""
        Dim DS_Logo_Picture_Printing As New DataSet

        XX_QUERY = "select * from FI_Logo_Picture_Printing"
        DS_Logo_Picture_Printing = GetDataSet(XX_QUERY, XX_ERR, "", True)
        If XX_ERR.Trim <> "" Then
            Dim MsgBoxThinkSoft1 As New MsgBoxThinkSoft(M_MsgBox_Title, XX_ERR, "", True, 0, True)
            MsgBoxThinkSoft1.ShowDialog()
            MsgBoxThinkSoft1.Dispose()
            Exit Sub
        End If

        If DS_Logo_Picture_Printing.Tables(0).Rows.Count = 0 Then
            Dim MsgBoxThinkSoft4 As New MsgBoxThinkSoft(M_MsgBox_Title, "Record not found", "", True, 0, True)
            MsgBoxThinkSoft4.ShowDialog()
            MsgBoxThinkSoft4.Dispose()
            Exit Sub

        End If


        ' The values arrive as text and are converted implicitly to the type of each control's
        ' Value.
        db_X.Value = DS_Logo_Picture_Printing.Tables(0).Rows(0).Item("P_X").ToString
        DB_Y.Value = DS_Logo_Picture_Printing.Tables(0).Rows(0).Item("P_Y").ToString
        DB_WIDTH.Value = DS_Logo_Picture_Printing.Tables(0).Rows(0).Item("P_WIDTH").ToString
        DB_HEIGHT.Value = DS_Logo_Picture_Printing.Tables(0).Rows(0).Item("P_HEIGHT").ToString
        DS_Logo_Picture_Printing.Dispose()

        'FI_Logo_Footer_Picture_Printing
        XX_QUERY = "select * from FI_Logo_Footer_Picture_Printing"
        DS_Logo_Picture_Printing = GetDataSet(XX_QUERY, XX_ERR, "", True)
        If XX_ERR.Trim <> "" Then
            Dim MsgBoxThinkSoft1 As New MsgBoxThinkSoft(M_MsgBox_Title, XX_ERR, "", True, 0, True)
            MsgBoxThinkSoft1.ShowDialog()
            MsgBoxThinkSoft1.Dispose()
            Exit Sub
        End If

        If DS_Logo_Picture_Printing.Tables(0).Rows.Count = 0 Then
            Dim MsgBoxThinkSoft4 As New MsgBoxThinkSoft(M_MsgBox_Title, "Record not found for logo Footer", "", True, 0, True)
            MsgBoxThinkSoft4.ShowDialog()
            MsgBoxThinkSoft4.Dispose()
            Exit Sub

        End If


        db_X_FOOTER.Value = DS_Logo_Picture_Printing.Tables(0).Rows(0).Item("P_X").ToString
        DB_Y_FOOTER.Value = DS_Logo_Picture_Printing.Tables(0).Rows(0).Item("P_Y").ToString
        DB_WIDTH_FOOTER.Value = DS_Logo_Picture_Printing.Tables(0).Rows(0).Item("P_WIDTH").ToString
        DB_HEIGHT_FOOTER.Value = DS_Logo_Picture_Printing.Tables(0).Rows(0).Item("P_HEIGHT").ToString
        DS_Logo_Picture_Printing.Dispose()

    End Sub
    ''' <summary>
    ''' Deleting every row before the insert leaves exactly one row, which is the one Load_Logo_Data
    ''' reads. The four values are placed in the SQL as unquoted numbers.
    ''' </summary>
    Private Sub Cmd_MB_Save_Logo_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Save_Logo.Click
        Dim XX_QUERY As String = ""
        Dim XX_ERR As String = ""
        Dim DS_Logo_Picture_Printing As New DataSet
        XX_QUERY = "delete from FI_Logo_Picture_Printing"
        ExecuteSQL(XX_QUERY, XX_ERR)

        XX_QUERY = "INSERT INTO FI_Logo_Picture_Printing("
        XX_QUERY = XX_QUERY + " P_X "
        XX_QUERY = XX_QUERY + ",P_Y "
        XX_QUERY = XX_QUERY + ",P_WIDTH "
        XX_QUERY = XX_QUERY + ",P_HEIGHT "
        XX_QUERY = XX_QUERY + ") VALUES("
        XX_QUERY = XX_QUERY & db_X.Value
        XX_QUERY = XX_QUERY + "," & DB_Y.Value
        XX_QUERY = XX_QUERY + "," & DB_WIDTH.Value
        XX_QUERY = XX_QUERY + "," & DB_HEIGHT.Value
        XX_QUERY = XX_QUERY + ")"
        ExecuteSQL(XX_QUERY, XX_ERR)
        Dim MsgBoxThinkSoft4 As New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Save Logo Position.......!", "", True, 0, True)
        MsgBoxThinkSoft4.ShowDialog()
        MsgBoxThinkSoft4.Dispose()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Fills the captions with English and Arabic sample labels and marks the layout unsaved, so
    ''' the next print saves these captions to the table.
    ''' </summary>
    Private Sub Cmd_Sample_Data_Second_Language_Click(sender As Object, e As EventArgs) Handles Cmd_Sample_Data_Second_Language.Click
        XX_InvoiceSaved = False

        Dim XX_LINE As String = ""
        XX_LINE = " Receipt / إيصال"
        TXT_INVOICE_TITLE.Text = "Receipt / إيصال"
        XX_LINE = XX_LINE + " Bill no / رقم الفاتورة" + vbCrLf
        TXT_BILL_NO.Text = " Bill no / رقم الفاتورة"
        XX_LINE = XX_LINE + "Bill Date / تاريخ الفاتورة" + vbCrLf + vbCrLf + vbCrLf
        TXT_BILL_DATE.Text = "Bill Date / تاريخ الفاتورة" + vbCrLf
        XX_LINE = XX_LINE + "Item Name/اسم العنصر       Qty/الكمية     Rate/معدل           Value/القيمة        " + vbCrLf + vbCrLf + vbCrLf
        TXT_ITEM_TEXT.Text = "Item Name/اسم العنصر "
        TXT_QTY_TEXT.Text = "Qty / الكمية"
        TXT_RATE_TEXT.Text = "Rate/معدل"
        TXT_VALUE_TEXT.Text = "Value/القيمة"
        XX_LINE = XX_LINE + "Gross Amt./المبلغ الإجمالي" + vbCrLf
        TXT_GROSSAMT_TEXT.Text = "Gross Amount/المبلغ الإجمالي"
        XX_LINE = XX_LINE + "Discount Amt./مقدار الخصم" + vbCrLf
        TXT_DISCAMT_TEXT.Text = "Discount Amt./مقدار الخصم"
        XX_LINE = XX_LINE + "Net Amt./المبالغ المتبقية" + vbCrLf
        TXT_NETAMT_TEXT.Text = "Net Amt./ المبالغ المتبقية"
        XX_LINE = XX_LINE + "Tendered Amount/المبالغ المقدمة" + vbCrLf
        TXT_TENDERED_AMT_TEXT.Text = "Tendered Amt./المبالغ المقدمة"
        XX_LINE = XX_LINE + "Return Amount / مبالغ العودة" + vbCrLf
        TXT_RETURN_AMT_TEXT.Text = "Return Amt./مبالغ العودة"
        XX_LINE = XX_LINE + "Name of Cashier / اسم أمين الصندوق"
    End Sub

    Private Sub Chk_LTOL_TAX_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Only shows a message; this form has no barcode settings.
    ''' </summary>
    Private Sub Cmd_MB_BarCodeSetting_Click(sender As Object, e As EventArgs) Handles Cmd_MB_BarCodeSetting.Click
        MsgBox("Barcode feature available at invoice desing, Please goto Invoice desing.......!", vbInformation, M_MsgBox_Title)
    End Sub

    ''' <summary>
    ''' Footer counterpart of Cmd_MB_Save_Logo_Click: it empties the footer table and inserts the
    ''' four footer values as its one row.
    ''' </summary>
    Private Sub Cmd_Save_Logo_Footer_Click(sender As Object, e As EventArgs) Handles Cmd_Save_Logo_Footer.Click
        Dim XX_QUERY As String = ""
        Dim XX_ERR As String = ""
        Dim DS_Logo_Picture_Printing As New DataSet
        XX_QUERY = "delete from FI_Logo_Footer_Picture_Printing"
        ExecuteSQL(XX_QUERY, XX_ERR)

        XX_QUERY = "INSERT INTO FI_Logo_Footer_Picture_Printing("
        XX_QUERY = XX_QUERY + " P_X "
        XX_QUERY = XX_QUERY + ",P_Y "
        XX_QUERY = XX_QUERY + ",P_WIDTH "
        XX_QUERY = XX_QUERY + ",P_HEIGHT "
        XX_QUERY = XX_QUERY + ") VALUES("
        XX_QUERY = XX_QUERY & db_X_FOOTER.Value
        XX_QUERY = XX_QUERY + "," & DB_Y_FOOTER.Value
        XX_QUERY = XX_QUERY + "," & DB_WIDTH_FOOTER.Value
        XX_QUERY = XX_QUERY + "," & DB_HEIGHT_FOOTER.Value
        XX_QUERY = XX_QUERY + ")"
        ExecuteSQL(XX_QUERY, XX_ERR)
        Dim MsgBoxThinkSoft4 As New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Save Footer Logo Position.......!", "", True, 0, True)
        MsgBoxThinkSoft4.ShowDialog()
        MsgBoxThinkSoft4.Dispose()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Copies layout fields from FI_BILL_FORMAT_DESIGN into FI_RECEIPT_FORMAT_DESIGN after two Yes
    ''' answers. The dialog returns "1" for Yes, and any other value ends the action. The button
    ''' turns yellow on every path.
    ''' </summary>
    Private Sub Cmd_MB_Copy_Format_From_Bill_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Copy_Format_From_Bill.Click
        Dim EX1 As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to copy Design format from Bill Format.....", "YesNo", False, 0, True)
        EX1.ShowDialog()
        Dim XX_YES_NO_CANCEL As String = EX1.X_Return_Value
        EX1.Dispose()
        If XX_YES_NO_CANCEL <> "1" Then ' if not yes
            Me.Cmd_MB_Copy_Format_From_Bill.BackColor = Color.Yellow


        Else
            Dim EX2 As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure (RE-CONFIRM) to copy Design format from Bill Format.....", "YesNo", False, 0, True)
            EX2.ShowDialog()
            Dim XX_YES_NO_CANCEL_RE_CONFIRM As String = EX2.X_Return_Value
            EX2.Dispose()
            If XX_YES_NO_CANCEL_RE_CONFIRM <> "1" Then ' if not yes
                Me.Cmd_MB_Copy_Format_From_Bill.BackColor = Color.Yellow
            Else
                Dim XX_QUERY As String = ""
                Dim XX_ERR As String = ""
                Dim XFUS_Bill_Design As New DataSet
                XX_QUERY = "select * from FI_BILL_FORMAT_DESIGN order by F_NAME"
                XFUS_Bill_Design = GetDataSet(XX_QUERY, XX_ERR, "", True)
                If XFUS_Bill_Design.Tables(0).Rows.Count > 0 Then

                    For XI As Short = 0 To XFUS_Bill_Design.Tables(0).Rows.Count - 1
                        ' Each bill row updates the receipt row with the same F_NAME. Bill rows
                        ' with no such receipt row change nothing, and rows found only in the
                        ' receipt table keep their values. F_REPORT_PART and F_VISIBLE are not
                        ' copied.
                        XX_QUERY = "update FI_RECEIPT_FORMAT_DESIGN set"
                        ' Numbers are written as quoted strings, such as F_LEFT='12', and the
                        ' database converts them.
                        XX_QUERY = XX_QUERY & " F_LEFT='" & XFUS_Bill_Design.Tables(0).Rows(XI).Item("F_LEFT").ToString.Trim & "'"
                        XX_QUERY = XX_QUERY & ",F_TOP='" & XFUS_Bill_Design.Tables(0).Rows(XI).Item("F_TOP").ToString.Trim & "'"
                        XX_QUERY = XX_QUERY & ",F_FONT_NAME='" & XFUS_Bill_Design.Tables(0).Rows(XI).Item("F_FONT_NAME").ToString.Trim & "'"
                        XX_QUERY = XX_QUERY & ",F_FONT_SIZE='" & XFUS_Bill_Design.Tables(0).Rows(XI).Item("F_FONT_SIZE").ToString.Trim & "'"
                        XX_QUERY = XX_QUERY & ",F_FONT_ALIGN='" & XFUS_Bill_Design.Tables(0).Rows(XI).Item("F_FONT_ALIGN").ToString.Trim & "'"
                        XX_QUERY = XX_QUERY & ",F_FONT_BOLD_Y_N='" & XFUS_Bill_Design.Tables(0).Rows(XI).Item("F_FONT_BOLD_Y_N").ToString.Trim & "'"
                        XX_QUERY = XX_QUERY & ",F_FONT_COLOR='" & XFUS_Bill_Design.Tables(0).Rows(XI).Item("F_FONT_COLOR").ToString.Trim & "'"
                        ' For example, " F_LEFT='12',F_TOP='40'" becomes "
                        ' F_LEFT=N'12',F_TOP=N'40'".
                        If M_MS_Sql_Database = True Then
                            ' Applied before F_TEXT and the WHERE clause are added; F_TEXT takes
                            ' its own N prefix below.
                            XX_QUERY = XX_QUERY.Replace("=", "=N")
                        End If
                        XX_QUERY = XX_QUERY & ",F_TEXT=" & If(M_MS_Sql_Database = True, "N", "") & "'" & XFUS_Bill_Design.Tables(0).Rows(XI).Item("F_TEXT").ToString.Trim.Replace("'", "''") & "'"

                        XX_QUERY = XX_QUERY & " where F_NAME ='" & XFUS_Bill_Design.Tables(0).Rows(XI).Item("F_NAME").ToString.Trim & "'"

                        ExecuteSQL(XX_QUERY, XX_ERR)


                    Next

                End If
                ' The on-screen controls are not reloaded, so the user is asked to reopen the
                ' form. Saving before reopening would write the old screen layout over the copied
                ' values.
                MsgBox("SuccessFully done, Please re-open Receipt Design Form.......!", vbInformation, M_MsgBox_Title)
                Me.Cmd_MB_Copy_Format_From_Bill.BackColor = Color.Yellow

            End If


        End If
    End Sub

    ''' <summary>
    ''' Creates the receipt image through M_Proc_Create_Image_Receipt without saving the layout
    ''' first, and passes the entered text as it is.
    ''' </summary>
    Private Sub Cmd_Print_Invoice_IMAGE_Click(sender As Object, e As EventArgs) Handles Cmd_Print_Invoice_IMAGE.Click

        Dim XX_Inv_No As String = ""

        Dim F1 As New Frm_Multi_Qty("Please Enter Receipt No.......", 0.0, False)
        F1.ShowDialog()
        XX_Inv_No = F1.XX_Entered_String
        Dim XX_Err As String = ""
        M_Proc_Create_Image_Receipt(XX_Inv_No, True, XX_Err)


    End Sub

    ''' <summary>
    ''' KeyPress handler for the text boxes. Any key press marks the layout unsaved. Ctrl+F arrives
    ''' as character code 6 and opens a font dialog seeded with the control's font. Cancel keeps the
    ''' old font, while OK applies the new one, and the next save stores its name, size and bold
    ''' flag.
    ''' </summary>
    Sub Font_Selection(ByVal sender As Object, e As KeyPressEventArgs)
        XX_InvoiceSaved = False
        Dim Font1 As New FontDialog
        If Asc(e.KeyChar) = 6 Then ' Ctrl+F
            Font1.Font = sender.font
            If Font1.ShowDialog = DialogResult.Cancel Then

                Exit Sub
            End If
            sender.Font = Font1.Font
        End If
    End Sub
End Class
