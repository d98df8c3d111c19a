' Lets a user lay out a printed bill on screen and store that layout in the FI_BILL_FORMAT_DESIGN
' table, one row per text box and per group box. Load_Screen attaches keyboard handlers to the
' caption boxes and restores each box's position, text and font from the table. Ctrl+arrow keys
' nudge a box, Ctrl+F opens a font dialog, and the mouse wheel moves a whole group.
' Cmd_Save_Design_Click turns each control into a pipe-separated tagged string, deletes its old
' row by name and inserts a new one built by Split_String_For_Insert, then writes table-wide
' options with UPDATEs. Print_Invoice reads the rows back and draws each visible one on a printer
' page. Two form-level flags are shared: one marks the layout as changed since the last save, the
' other silences the success message when a print button saves first.
Option Strict Off

Public Class Frm_Bill_Printing_Design_TEMPLATE
    ''' <summary>
    ''' When True, a finished save ends with a success message; the print buttons clear it around
    ''' their own save call so the save runs silently.
    ''' </summary>
    Dim XX_Display_Message_Required As Boolean = True
    ''' <summary>
    ''' Starts True and is set False by every nudge, wheel move, keypress, font change or
    ''' sample-caption click; a completed save sets it back to True.
    ''' </summary>
    Dim XX_InvoiceSaved As Boolean = True

    Private Sub Frm_Bill_Printing_Design_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A blank bill-number caption gets a default before Load_Screen runs; a stored F_TEXT row
        ' for TXT_BILL_NO then replaces it.
        If TXT_BILL_NO.Text.Trim = "" Then
            TXT_BILL_NO.Text = "Bill No"
        End If
        Call Load_Screen()
    End Sub

    ''' <summary>
    ''' Prints the stored layout as one page on the system default printer, drawing through
    ''' Print_Invoice.
    ''' </summary>
    Private Sub Proc_Print_Design(ByVal XX_Ref_no As String)
        XX_Ref_no = TXT_BILL_NO.Text.Trim

        ' A fresh PrinterSettings holds the default printer's name, which is copied onto the new
        ' PrintDocument.
        Dim X_Default_Printer_Settings As New System.Drawing.Printing.PrinterSettings
        Dim MyPD As New System.Drawing.Printing.PrintDocument
        MyPD.PrinterSettings.PrinterName = X_Default_Printer_Settings.PrinterName

        XX_Ref_no = TXT_BILL_NO.Text.Trim
        ' PrintDocument.Print raises PrintPage synchronously before it returns, so removing the
        ' handler right afterwards does not cut the job short; Print_Invoice never sets
        ' HasMorePages, so the job is one page.
        AddHandler MyPD.PrintPage, AddressOf Print_Invoice
        MyPD.Print()
        RemoveHandler MyPD.PrintPage, AddressOf Print_Invoice
    End Sub

    ''' <summary>
    ''' Same single-page print of the stored layout as Proc_Print_Design, without reading the
    ''' bill-number box.
    ''' </summary>
    Private Sub Proc_Print_Invoice()
        Dim X_Default_Printer_Settings As New System.Drawing.Printing.PrinterSettings
        Dim MyPD As New System.Drawing.Printing.PrintDocument
        MyPD.PrinterSettings.PrinterName = X_Default_Printer_Settings.PrinterName
        AddHandler MyPD.PrintPage, AddressOf Print_Invoice
        MyPD.Print()
        RemoveHandler MyPD.PrintPage, AddressOf Print_Invoice
    End Sub

    ''' <summary>
    ''' Draws every visible text box row of FI_BILL_FORMAT_DESIGN as text at its stored F_LEFT and F_TOP, in the
    ''' stored font. On a printer the coordinates are page units, which default to hundredths of an
    ''' inch.
    ''' </summary>
    Private Sub Print_Invoice(ByVal sender As Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)
        Dim XX_Text As String
        Dim X_Print_Center_X_Co_ord As SizeF = New SizeF

        Dim aFont As New Font("Free 3 of 9", 30)
        Dim HEADING_Font As New Font("Arial", 14)
        Dim Budget_Font As New Font("Arial", 12)
        Dim XX_Ds_Design As New DataSet

        Dim XX_Left As Short
        Dim XX_Top As Short
        Dim XX_Font_Name As String = ""
        Dim XX_Font_Size As Single = 0
        Dim XX_Sql As String = ""
        Dim XX_Msg_Error As String = ""
        ' Used only for right-aligned rows: with right-to-left direction, text drawn at a point
        ' runs leftward from that point, so the stored x acts as the right edge that the save code
        ' writes for such boxes.
        Dim StrFormat As New StringFormat
        StrFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

        XX_Sql = "select * from FI_BILL_FORMAT_DESIGN "
        ' Reads every design row, group rows included; an empty table gives a row count of -1
        ' below, so the loop draws nothing.
        XX_Ds_Design = GetDataSet(XX_Sql, XX_Msg_Error)

        Dim X_Rowcount As Short
        X_Rowcount = XX_Ds_Design.Tables(0).Rows.Count - 1
        Dim X_Loop As Short
        For X_Loop = 0 To X_Rowcount
            ' F_VISIBLE holds the text of Control.Visible, so only the exact value "False" hides a
            ' row; any other value, including an empty one, is drawn.
            If XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_VISIBLE").ToString.Trim = "False" Then Continue For
            ' Rows whose F_REPORT_PART equals this form's name are passed over. A group box stores
            ' its own parent's name there, so a group placed straight on the form is not drawn,
            ' while text boxes carry their group's name and pass.
            If XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_REPORT_PART").ToString.Trim = Me.Name Then Continue For
            XX_Text = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_TEXT").ToString.Trim

            ' Option Strict Off converts the trimmed text to Single here, and to Short for XX_Left
            ' and XX_Top below; a stored value that does not convert raises an
            ' InvalidCastException and ends the page.
            XX_Font_Size = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_SIZE").ToString.Trim
            XX_Font_Name = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_NAME").ToString.Trim

            Dim XX_font_style As FontStyle = Nothing
            ' Bold is the only style carried, read from the text "True" saved from Font.Bold.
            ' Group rows were saved with "NA" and are skipped above.
            If XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                XX_font_style = FontStyle.Bold
            Else
                XX_font_style = FontStyle.Regular
            End If
            ' A new font is built for each row and disposed after drawing, so each row's font
            ' name, size and bold flag apply to that row alone.
            Budget_Font = New Font(XX_Font_Name, XX_Font_Size, XX_font_style)

            ' Top and Left are used as stored, with no group offset added here; the save code has
            ' already added the group's Top for detail and footer boxes, but not for header boxes,
            ' and no group's Left for any box.
            XX_Left = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_LEFT").ToString.Trim
            XX_Top = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_TOP").ToString.Trim
            ' Example: a right-aligned box at Left 300 with Width 120 was saved with F_LEFT 420,
            ' and its text is drawn ending at x 420.
            If XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_ALIGN").ToString.Trim = "Right" Then
                args.Graphics.DrawString(XX_Text.Trim, Budget_Font, Brushes.Black, CSng(XX_Left), CSng(XX_Top), StrFormat)
            Else
                args.Graphics.DrawString(XX_Text.Trim, Budget_Font, Brushes.Black, CSng(XX_Left), CSng(XX_Top))
            End If
            Budget_Font.Dispose()
        Next

    End Sub

    ''' <summary>
    ''' Moves TXT_BILL_NO one pixel per Ctrl+arrow press. The equality test on ModifierKeys means
    ''' Ctrl must be the only modifier held, so Ctrl+Shift+arrow does nothing. Object_KeyDown_Event
    ''' holds the same logic for any sender.
    ''' </summary>
    Private Sub Txt_Bill_No_KeyDown(sender As Object, e As KeyEventArgs)
        If Control.ModifierKeys = Keys.Control Then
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

        If Control.ModifierKeys = (Keys.Control Or Keys.Alt) Then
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
    ''' Shared KeyDown handler that Load_Screen attaches to most caption boxes and to Grp_Header.
    ''' sender is used late-bound under Option Strict Off, so Left and Top are set on whichever
    ''' control raised the event.
    ''' </summary>
    Private Sub Object_KeyDown_Event(sender As Object, e As KeyEventArgs)
        ' Any key, even one that moves nothing, marks the layout unsaved, so the next invoice
        ' print saves first.
        XX_InvoiceSaved = False
        If Control.ModifierKeys = Keys.Control Then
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

        If Control.ModifierKeys = (Keys.Control Or Keys.Alt) Then
            If e.KeyCode = Keys.A Then
                MsgBox("ctrl+alt+A")
            End If
        End If
        ' Enter shows the control's Tag as the message; ToString is called on the Tag directly, so
        ' every control carrying this handler needs a Tag set.
        If e.KeyCode = Keys.Return Then
            Dim msgbox_new As New MsgBoxThinkSoft(M_MsgBox_Title, sender.tag.ToString.Trim, "", True, 0)
            msgbox_new.ShowDialog()
            msgbox_new.Dispose()
        End If
    End Sub

    Private Sub Grp_Header_DoubleClick(sender As Object, e As EventArgs) Handles Grp_Header.DoubleClick
        MsgBox("dfdfd")
    End Sub

    Private Sub Grp_Header_Enter(sender As Object, e As EventArgs) Handles Grp_Header.Enter

    End Sub

    ''' <summary>
    ''' Writes the whole layout in a fixed order: the header and detail group rows, the
    ''' item-description length, the footer group row, every TextBox child of the three groups, the
    ''' table-wide options and finally the barcode row. Each control follows the same pattern of
    ''' tagged string, delete by F_NAME, then insert, so each name keeps a single row. The print
    ''' buttons call it with Nothing arguments, which it never reads.
    ''' </summary>
    Private Sub Cmd_Save_Design_Click(sender As Object, e As EventArgs) Handles Cmd_Save_Design.Click
        Dim XX_String As String = ""
        Dim XX_Sql As String = ""
        Dim XX_Msg_Error As String = ""


        Dim XX_Group_Master As GroupBox
        XX_Group_Master = Grp_Header
        ' Tags must appear in the order NM, NT, FN, FS, T, L, TA, FB, FC, RP, VI, because
        ' Split_String_For_Insert emits the values in the order they appear and pairs them with a
        ' fixed column list by position.
        XX_String = "#NM#" & XX_Group_Master.Name.ToString.Trim & "|"
        XX_String = XX_String & "#NT#" & XX_Group_Master.Text.Trim & "|"
        XX_String = XX_String & "#FN#" & XX_Group_Master.Font.Name.ToString.Trim & "|"
        XX_String = XX_String & "#FS#" & XX_Group_Master.Font.Size.ToString.Trim & "|"
        XX_String = XX_String & "#T#" & XX_Group_Master.Top.ToString.Trim & "|"
        XX_String = XX_String & "#L#" & XX_Group_Master.Left.ToString.Trim & "|"
        ' Group rows have no alignment, bold or colour, so the literal NA fills those three
        ' columns.
        XX_String = XX_String & "#TA#NA|"

        XX_String = XX_String & "#FB#NA|"
        XX_String = XX_String & "#FC#NA|"
        ' F_REPORT_PART gets the parent's name; for a group this is its container, which
        ' Print_Invoice compares with the form's name.
        XX_String = XX_String & "#RP#" & XX_Group_Master.Parent.Name.ToString.Trim & "|"
        XX_String = XX_String & "#VI#" & XX_Group_Master.Visible.ToString.Trim & "|"

        ' Deleting by name before inserting keeps one row per control; if the insert then fails,
        ' the control is left with no row at all.
        XX_Sql = "DELETE FROM FI_BILL_FORMAT_DESIGN WHERE F_NAME='" & XX_Group_Master.Name.ToString.Trim & "'"
        ExecuteSQL(XX_Sql, XX_Msg_Error)

        XX_Sql = Split_String_For_Insert(XX_String).ToString.Trim
        ExecuteSQL(XX_Sql, XX_Msg_Error)



        Dim XX_Group2 As GroupBox
        XX_Group2 = Grp_Detail
        XX_String = "#NM#" & XX_Group2.Name.ToString.Trim & "|"
        XX_String = XX_String & "#NT#" & XX_Group2.Text.Trim & "|"
        XX_String = XX_String & "#FN#" & XX_Group2.Font.Name.ToString.Trim & "|"
        XX_String = XX_String & "#FS#" & XX_Group2.Font.Size.ToString.Trim & "|"
        XX_String = XX_String & "#T#" & XX_Group2.Top.ToString.Trim & "|"
        XX_String = XX_String & "#L#" & XX_Group2.Left.ToString.Trim & "|"
        XX_String = XX_String & "#TA#NA|"
        XX_String = XX_String & "#FB#NA|"
        XX_String = XX_String & "#FC#NA|"
        XX_String = XX_String & "#RP#" & XX_Group2.Parent.Name.ToString.Trim & "|"
        XX_String = XX_String & "#VI#" & XX_Group2.Visible.ToString.Trim & "|"
        XX_Sql = "DELETE FROM FI_BILL_FORMAT_DESIGN WHERE F_NAME='" & XX_Group2.Name.ToString.Trim & "'"
        ExecuteSQL(XX_Sql, XX_Msg_Error)

        XX_Sql = Split_String_For_Insert(XX_String).ToString.Trim
        ExecuteSQL(XX_Sql, XX_Msg_Error)

        ' The length must lie between 5 and 50 inclusive, so 4 or 51 is refused. By this point the
        ' header and detail group rows are already rewritten, so a refused value leaves the footer
        ' group, every text box and the table-wide options unsaved.
        If CDbl(DB_Item_Desc_Char_Length.Value.ToString.Trim) < 5 Then
            Dim msgbox_new As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Length of Item Name Character Not Valid.....!", "", True, 0)
            msgbox_new.ShowDialog()
            msgbox_new.Dispose()
            Exit Sub
        End If

        If CDbl(DB_Item_Desc_Char_Length.Value.ToString.Trim) > 50 Then
            Dim msgbox_new As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Length of Item Name Character Not Valid.....!", "", True, 0)
            msgbox_new.ShowDialog()
            msgbox_new.Dispose()
            Exit Sub
        End If

        ' This UPDATE has no WHERE clause, so every row of fi_company_master gets the length; Val
        ' yields a plain number such as 30.
        XX_String = "update fi_company_master set Item_Desc_Char_Length = " & Val(DB_Item_Desc_Char_Length.Value.ToString.Trim)
        ExecuteSQL(XX_String, XX_Msg_Error)

        ' A failure here shows the error and stops, again before any text box is saved.
        If Not XX_Msg_Error.Trim = "" Then
            Dim msgbox_new As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Msg_Error, "", True, 0)
            msgbox_new.ShowDialog()
            msgbox_new.Dispose()
            Exit Sub
        End If

        Call Set_Variables_from_FI_Company_MASTER(XX_Msg_Error)

        Dim XX_Group3 As GroupBox
        XX_Group3 = Grp_Footer
        XX_String = "#NM#" & XX_Group3.Name.ToString.Trim & "|"
        XX_String = XX_String & "#NT#" & XX_Group3.Text.Trim & "|"
        XX_String = XX_String & "#FN#" & XX_Group3.Font.Name.ToString.Trim & "|"
        XX_String = XX_String & "#FS#" & XX_Group3.Font.Size.ToString.Trim & "|"

        XX_String = XX_String & "#T#" & XX_Group3.Top.ToString.Trim & "|"
        XX_String = XX_String & "#L#" & XX_Group3.Left.ToString.Trim & "|"
        XX_String = XX_String & "#TA#NA|"
        XX_String = XX_String & "#FB#NA|"
        XX_String = XX_String & "#FC#NA|"
        XX_String = XX_String & "#RP#" & XX_Group3.Parent.Name.ToString.Trim & "|"
        XX_String = XX_String & "#VI#" & XX_Group3.Visible.ToString.Trim & "|"
        XX_Sql = "DELETE FROM FI_BILL_FORMAT_DESIGN WHERE F_NAME='" & XX_Group3.Name.ToString.Trim & "'"
        ExecuteSQL(XX_Sql, XX_Msg_Error)

        XX_Sql = Split_String_For_Insert(XX_String).ToString.Trim
        ExecuteSQL(XX_Sql, XX_Msg_Error)

        'For Textbox
        For Each ctrl As Control In Grp_Header.Controls

            ' Only direct TextBox children are stored; other control types in a group are skipped,
            ' and controls nested inside a child container are not visited.
            If TypeOf ctrl Is TextBox Then

                Dim textbxctrl As New TextBox
                textbxctrl = ctrl

                If textbxctrl.Name.Trim = "TXT_CO_LINE5" Then

                End If

                ' Header fields keep Top relative to Grp_Header, with no group offset added; a
                ' right-aligned field stores its right edge, as Load_Screen expects.
                XX_String = "#NM#" & ctrl.Name.ToString.Trim & "|"
                XX_String = XX_String & "#NT#" & ctrl.Text.Trim & "|"
                XX_String = XX_String & "#FN#" & ctrl.Font.Name.ToString.Trim & "|"
                XX_String = XX_String & "#FS#" & ctrl.Font.Size.ToString.Trim & "|"
                XX_String = XX_String & "#T#" & ctrl.Top.ToString.Trim & "|"
                If textbxctrl.TextAlign.ToString.Trim = "Right" Then
                    XX_String = XX_String & "#L#" & (Val(ctrl.Left.ToString.Trim) + Val(ctrl.Width.ToString.Trim)).ToString.Trim & "|"
                Else
                    XX_String = XX_String & "#L#" & ctrl.Left.ToString.Trim & "|"
                End If


                ' Alignment is stored by its HorizontalAlignment name (Left, Right or Center);
                ' Print_Invoice only tests for "Right", so centred text prints from its stored
                ' left.
                XX_String = XX_String & "#TA#" & textbxctrl.TextAlign.ToString.Trim & "|"

                XX_String = XX_String & "#FB#" & textbxctrl.Font.Bold.ToString.Trim & "|"
                ' Color.Name gives a known colour's name or a hex string for an unnamed colour;
                ' printing uses a black brush whatever colour is stored.
                XX_String = XX_String & "#FC#" & textbxctrl.ForeColor.Name.Trim & "|"
                XX_String = XX_String & "#RP#" & ctrl.Parent.Name.ToString.Trim & "|"
                XX_String = XX_String & "#VI#" & ctrl.Visible.ToString.Trim & "|"

                XX_Sql = "DELETE FROM FI_BILL_FORMAT_DESIGN WHERE F_NAME='" & ctrl.Name.ToString.Trim & "'"

                ExecuteSQL(XX_Sql, XX_Msg_Error)

                XX_Sql = Split_String_For_Insert(XX_String).ToString.Trim
                ExecuteSQL(XX_Sql, XX_Msg_Error)

                ' The error is shown but the loop goes on, so the remaining header boxes are still
                ' written.
                If Not XX_Msg_Error.Trim = "" Then
                    Dim msgbox_new2 As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Msg_Error, "", True, 0)
                    msgbox_new2.ShowDialog()
                    msgbox_new2.Dispose()
                End If
            End If
        Next

        ' Detail boxes are stored with Top measured from the group's container rather than from
        ' the group, so moving Grp_Detail shifts their printed rows.
        For Each ctrl As Control In Grp_Detail.Controls

            If TypeOf ctrl Is TextBox Then

                Dim textbxctrl As New TextBox
                textbxctrl = ctrl

                XX_String = "#NM#" & ctrl.Name.ToString.Trim & "|"
                XX_String = XX_String & "#NT#" & ctrl.Text.Trim & "|"
                XX_String = XX_String & "#FN#" & ctrl.Font.Name.ToString.Trim & "|"
                XX_String = XX_String & "#FS#" & ctrl.Font.Size.ToString.Trim & "|"
                ' & binds looser than +, so the two Val results are added as numbers before the
                ' tag is joined: ctrl.Top 10 and Grp_Detail.Top 200 give "#T#210|". Load_Screen
                ' subtracts the group's Top again.
                XX_String = XX_String & "#T#" & Val(ctrl.Top.ToString.Trim) + Val(Grp_Detail.Top.ToString.Trim).ToString.Trim & "|"

                ' Right-aligned example: Left 300 and Width 120 store 420, which Load_Screen turns
                ' back into 300 by subtracting the box's width.
                If textbxctrl.TextAlign.ToString.Trim = "Right" Then
                    XX_String = XX_String & "#L#" & (Val(ctrl.Left.ToString.Trim) + Val(ctrl.Width.ToString.Trim)).ToString.Trim & "|"
                Else
                    XX_String = XX_String & "#L#" & ctrl.Left.ToString.Trim & "|"
                End If

                XX_String = XX_String & "#TA#" & textbxctrl.TextAlign.ToString.Trim & "|"
                XX_String = XX_String & "#FB#" & textbxctrl.Font.Bold.ToString.Trim & "|"
                XX_String = XX_String & "#FC#" & textbxctrl.ForeColor.Name.Trim & "|"

                XX_String = XX_String & "#RP#" & ctrl.Parent.Name.ToString.Trim & "|"
                XX_String = XX_String & "#VI#" & ctrl.Visible.ToString.Trim & "|"

                XX_Sql = "DELETE FROM FI_BILL_FORMAT_DESIGN WHERE F_NAME='" & ctrl.Name.ToString.Trim & "'"
                ExecuteSQL(XX_Sql, XX_Msg_Error)

                XX_Sql = Split_String_For_Insert(XX_String).ToString.Trim
                ExecuteSQL(XX_Sql, XX_Msg_Error)

                If Not XX_Msg_Error.Trim = "" Then
                    Dim msgbox_new4 As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Msg_Error, "", True, 0)
                    msgbox_new4.ShowDialog()
                    msgbox_new4.Dispose()
                End If
            End If
        Next

        'TXT_GROSSAMT_TEXT,TXT_GROSSAMT_VALUE,TXT_DISCAMT_TEXT,TXT_DISCAMT_VALUE,TXT_NETAMT_TEXT,TXT_NETAMT_VALUE
        For Each ctrl As Control In Grp_Footer.Controls

            ' Footer boxes follow the detail rule: Top plus Grp_Footer.Top, Left as placed in the
            ' group, and right-aligned boxes stored by their right edge.
            If TypeOf ctrl Is TextBox Then

                Dim textbxctrl As New TextBox
                textbxctrl = ctrl

                XX_String = "#NM#" & ctrl.Name.ToString.Trim & "|"
                XX_String = XX_String & "#NT#" & ctrl.Text.Trim & "|"
                XX_String = XX_String & "#FN#" & ctrl.Font.Name.ToString.Trim & "|"
                XX_String = XX_String & "#FS#" & ctrl.Font.Size.ToString.Trim & "|"

                XX_String = XX_String & "#T#" & Val(ctrl.Top.ToString.Trim) + Val(Grp_Footer.Top.ToString.Trim).ToString.Trim & "|"


                If textbxctrl.TextAlign.ToString.Trim = "Right" Then
                    XX_String = XX_String & "#L#" & (Val(ctrl.Left.ToString.Trim) + Val(ctrl.Width.ToString.Trim)).ToString.Trim & "|"
                Else
                    XX_String = XX_String & "#L#" & ctrl.Left.ToString.Trim & "|"
                End If


                XX_String = XX_String & "#TA#" & textbxctrl.TextAlign.ToString.Trim & "|"

                XX_String = XX_String & "#FB#" & textbxctrl.Font.Bold.ToString.Trim & "|"
                XX_String = XX_String & "#FC#" & textbxctrl.ForeColor.Name.Trim & "|"

                XX_String = XX_String & "#RP#" & ctrl.Parent.Name.ToString.Trim & "|"
                XX_String = XX_String & "#VI#" & ctrl.Visible.ToString.Trim & "|"

                XX_Sql = "DELETE FROM FI_BILL_FORMAT_DESIGN WHERE F_NAME='" & ctrl.Name.ToString.Trim & "'"
                ExecuteSQL(XX_Sql, XX_Msg_Error)

                XX_Sql = Split_String_For_Insert(XX_String).ToString.Trim
                ExecuteSQL(XX_Sql, XX_Msg_Error)

                If Not XX_Msg_Error.Trim = "" Then
                    Dim msgbox_new5 As New MsgBoxThinkSoft(M_MsgBox_Title, XX_Msg_Error, "", True, 0)
                    msgbox_new5.ShowDialog()
                    msgbox_new5.Dispose()
                End If
            End If
        Next

        ' These option UPDATEs have no WHERE clause, so every design row carries the same LTOL_TAX
        ' value, and Load_Screen reads it from the first row.
        If Chk_LTOL_TAX.Checked Then
            XX_String = "update FI_BILL_FORMAT_DESIGN set "
            XX_String = XX_String & " LTOL_TAX='" & "Yes" & "'"
        Else
            XX_String = "update FI_BILL_FORMAT_DESIGN set "
            XX_String = XX_String & " LTOL_TAX='" & "No" & "'"
        End If
        ExecuteSQL(XX_String, XX_Msg_Error)

        ' An error message after this statement produces the update-utility hint; Load_Screen
        ' likewise allows a table without the Line_Gap column.
        XX_String = "update FI_BILL_FORMAT_DESIGN set Line_Gap =" & db_Line_Gap.Value
        ExecuteSQL(XX_String, XX_Msg_Error)
        If Not XX_Msg_Error.Trim = "" Then
            MsgBox("Please run update utility.............!", MsgBoxStyle.Information, M_MsgBox_Title)
        End If

        ' Same table-wide Yes/No pattern as LTOL_TAX.
        If Chk_Amt_WO_TAX_For_In_Method.Checked Then
            XX_String = "update FI_BILL_FORMAT_DESIGN set "
            XX_String = XX_String & " Amt_WO_TAX_For_In_Method='" & "Yes" & "'"
        Else
            XX_String = "update FI_BILL_FORMAT_DESIGN set "
            XX_String = XX_String & " Amt_WO_TAX_For_In_Method='" & "No" & "'"
        End If
        ExecuteSQL(XX_String, XX_Msg_Error)

        If Chk_TAX_BreakUp_Requred.Checked Then
            XX_String = "update FI_BILL_FORMAT_DESIGN set "
            XX_String = XX_String & " TAX_BreakUp_Requred='" & "Yes" & "'"
        Else
            XX_String = "update FI_BILL_FORMAT_DESIGN set "
            XX_String = XX_String & " TAX_BreakUp_Requred='" & "No" & "'"
        End If
        ExecuteSQL(XX_String, XX_Msg_Error)


        ' The barcode settings live in FI_RECEIPT_FORMAT_DESIGN, not in the bill table, and are
        ' only updated: if no Txt_Invoice_Bar_Code row exists, the statement changes nothing. The
        ' gap spinner goes to F_TOP, and F_VISIBLE holds "True" or "False".
        Dim XX_Print_Bar_Code As String = ""
        If Chk_Invoice_BarCodePrint.Checked Then
            XX_Print_Bar_Code = "True"
        Else
            XX_Print_Bar_Code = "False"
        End If
        XX_String = "update FI_RECEIPT_FORMAT_DESIGN set "
        XX_String = XX_String & " F_left=" & Val(db_Invoice_BarCode_Left.Value)
        XX_String = XX_String & ",F_TOP=" & Val(DB_Bar_Code_Gap.Value)
        XX_String = XX_String & ",F_VISIBLE='" & XX_Print_Bar_Code & "'"
        XX_String = XX_String & " where F_NAME='Txt_Invoice_Bar_Code'"
        ExecuteSQL(XX_String, XX_Msg_Error)

        ' The save ends by resetting both flags: the layout counts as saved, and the next direct
        ' save shows its message again. An early exit above skips this, leaving both flags as they
        ' were.
        If XX_Display_Message_Required Then
            MsgBox("Successfully save design..........!", MsgBoxStyle.Information, M_MsgBox_Title)
        End If
        XX_InvoiceSaved = True
        XX_Display_Message_Required = True
    End Sub

    ''' <summary>
    ''' Turns one tagged record into an INSERT for FI_BILL_FORMAT_DESIGN. Values are appended in the
    ''' order their fields appear in X_Line and matched to the fixed column list by position, so the
    ''' caller must supply all eleven tags in column order with NM first, since NM is the only value
    ''' written without a leading comma.
    ''' </summary>
    Private Function Split_String_For_Insert(ByVal X_Line As String) As String
        Dim XX_Sql As String = ""

        Dim XX_Str As String()
        ' The record ends with "|", so the split leaves an empty last element; "#NM#A|#VI#True|"
        ' gives three parts, and the loop stops one short of UBound to skip it. A "|" inside a
        ' caption splits that value, and the part after it carries no tag and is dropped.
        XX_Str = X_Line.Split("|"c)

        XX_Sql = "insert into FI_BILL_FORMAT_DESIGN("
        XX_Sql = XX_Sql & "F_NAME"
        XX_Sql = XX_Sql & ",F_TEXT"
        XX_Sql = XX_Sql & ",F_FONT_NAME"
        XX_Sql = XX_Sql & ",F_FONT_SIZE"
        XX_Sql = XX_Sql & ",F_TOP"
        XX_Sql = XX_Sql & ",F_LEFT"
        XX_Sql = XX_Sql & ",F_FONT_ALIGN"
        XX_Sql = XX_Sql & ",F_FONT_BOLD_Y_N"
        XX_Sql = XX_Sql & ",F_FONT_COLOR"
        XX_Sql = XX_Sql & ",F_REPORT_PART"
        XX_Sql = XX_Sql & ",F_VISIBLE"
        XX_Sql = XX_Sql & ") values("


        Dim XX_Loop As Short


        For XX_Loop = 0 To UBound(XX_Str) - 1
            ' Tags are found with a case-insensitive search and removed with a case-sensitive
            ' Replace; the tags built by the save code are upper case, so both agree.
            If InStr(XX_Str(XX_Loop), "#NM#", CompareMethod.Text) > 0 Then
                ' Access gets plain quoted strings; other databases get N'' literals, which keep
                ' Unicode captions such as the Arabic sample text intact.
                If M_MS_Access_Database Then
                    XX_Sql = XX_Sql & "'" & Replace(XX_Str(XX_Loop), "#NM#", "", 1, -1, CompareMethod.Binary) & "'"
                Else
                    XX_Sql = XX_Sql & "N'" & Replace(XX_Str(XX_Loop), "#NM#", "", 1, -1, CompareMethod.Binary) & "'"
                End If
            End If
            ' The caption text has its single quotes doubled, so Driver's becomes Driver''s inside
            ' the literal.
            If InStr(XX_Str(XX_Loop), "#NT#", CompareMethod.Text) > 0 Then
                If M_MS_Access_Database Then
                    XX_Sql = XX_Sql & ",'" & Replace(Replace(XX_Str(XX_Loop), "#NT#", "", 1, -1, CompareMethod.Binary), "'", "''") & "'"
                Else
                    XX_Sql = XX_Sql & ",N'" & Replace(Replace(XX_Str(XX_Loop), "#NT#", "", 1, -1, CompareMethod.Binary), "'", "''") & "'"
                End If
            End If
            If InStr(XX_Str(XX_Loop), "#FN#", CompareMethod.Text) > 0 Then
                XX_Sql = XX_Sql & ",'" & Replace(XX_Str(XX_Loop), "#FN#", "", 1, -1, CompareMethod.Binary) & "'"
            End If
            If InStr(XX_Str(XX_Loop), "#FS#", CompareMethod.Text) > 0 Then
                ' Font size, top and left are inserted without quotes, as numbers; a comma
                ' decimal separator in the font size is written as a point.
                XX_Sql = XX_Sql & "," & Replace(Replace(XX_Str(XX_Loop), "#FS#", "", 1, -1, CompareMethod.Binary), ",", ".")
            End If
            ' Top and Left are appended unquoted, so they must already be plain numbers; the "#T#"
            ' test does not match a "#TA#" field because the character after T differs.
            If InStr(XX_Str(XX_Loop), "#T#", CompareMethod.Text) > 0 Then
                XX_Sql = XX_Sql & "," & Replace(XX_Str(XX_Loop), "#T#", "", 1, -1, CompareMethod.Binary)
            End If
            If InStr(XX_Str(XX_Loop), "#L#", CompareMethod.Text) > 0 Then
                XX_Sql = XX_Sql & "," & Replace(XX_Str(XX_Loop), "#L#", "", 1, -1, CompareMethod.Binary)
            End If
            If InStr(XX_Str(XX_Loop), "#TA#", CompareMethod.Text) > 0 Then
                XX_Sql = XX_Sql & ",'" & Replace(XX_Str(XX_Loop), "#TA#", "", 1, -1, CompareMethod.Binary) & "'"
            End If
            If InStr(XX_Str(XX_Loop), "#FB#", CompareMethod.Text) > 0 Then
                XX_Sql = XX_Sql & ",'" & Replace(XX_Str(XX_Loop), "#FB#", "", 1, -1, CompareMethod.Binary) & "'"
            End If
            If InStr(XX_Str(XX_Loop), "#FC#", CompareMethod.Text) > 0 Then
                XX_Sql = XX_Sql & ",'" & Replace(XX_Str(XX_Loop), "#FC#", "", 1, -1, CompareMethod.Binary) & "'"
            End If
            If InStr(XX_Str(XX_Loop), "#RP#", CompareMethod.Text) > 0 Then
                XX_Sql = XX_Sql & ",'" & Replace(XX_Str(XX_Loop), "#RP#", "", 1, -1, CompareMethod.Binary) & "'"
            End If
            If InStr(XX_Str(XX_Loop), "#VI#", CompareMethod.Text) > 0 Then
                XX_Sql = XX_Sql & ",'" & Replace(XX_Str(XX_Loop), "#VI#", "", 1, -1, CompareMethod.Binary) & "'"
            End If
        Next
        XX_Sql = XX_Sql & ")"

        Split_String_For_Insert = XX_Sql.ToString.Trim

    End Function

    ''' <summary>
    ''' Always saves first with the success message silenced, then asks for a receipt number and
    ''' shows XXX_Invoice_Receipt_Image_File if it exists once M_Proc_Print_Invoice_IMAGE has run.
    ''' </summary>
    Private Sub Cmd_Print_Preview_Click(sender As Object, e As EventArgs) Handles Cmd_Print_Preview.Click
        XX_Display_Message_Required = False
        Call Cmd_Save_Design_Click(Nothing, Nothing)
        ' Restored here as well, because a save that exits early never resets the flag itself.
        XX_Display_Message_Required = True

        Dim X_Bill_No As String = ""
        Dim msgbox_Qty_Find As New Frm_Multi_Qty("Please Enter Receipt No.......", 0)
        msgbox_Qty_Find.ShowDialog()
        ' The entered text is passed on without a numeric check, so an empty entry reaches
        ' M_Proc_Print_Invoice_IMAGE as an empty string.
        X_Bill_No = msgbox_Qty_Find.XX_Entered_String

        M_Proc_Print_Invoice_IMAGE(X_Bill_No.Trim)
        If My.Computer.FileSystem.FileExists(XXX_Invoice_Receipt_Image_File) Then
            Dim msgbox_Image_new As New Frm_Image_Display(XXX_Invoice_Receipt_Image_File, "InvoiceDesign")
            msgbox_Image_new.ShowDialog()
            msgbox_Image_new.Dispose()
        Else
            MsgBox("File not created.....!", MsgBoxStyle.Information, M_MsgBox_Title)
        End If
    End Sub

    Private Sub Cmd_Print_Invoice_Click(sender As Object, e As EventArgs) Handles Cmd_Print_Invoice.Click
        ' Cleared before the conditional save and set back after it, so a save started here ends
        ' silently even if it exits early.
        XX_Display_Message_Required = False
        ' Saves only when a move, keypress or the sample captions have marked the design unsaved.
        If XX_InvoiceSaved = False Then
            Call Cmd_Save_Design_Click(Nothing, Nothing)
        End If
        XX_Display_Message_Required = True


        Dim XX_Bill_No As String = ""
        Dim msgbox_Qty_Find As New Frm_Multi_Qty("Please Enter Invoice No.......", 0)
        msgbox_Qty_Find.ShowDialog()
        XX_Bill_No = msgbox_Qty_Find.XX_Entered_String
        ' Val reads leading digits only: "125" prints bill 125, "12A" passes the test as 12 and
        ' the trimmed "12A" is sent on, and blank or non-numeric input gives 0 and prints nothing.
        If Val(XX_Bill_No) > 0 Then
            ' DoEvents processes pending window messages, such as repainting after the input
            ' dialog closes, before printing starts.
            Application.DoEvents()
            M_Proc_Print_Invoice(XX_Bill_No.Trim, "", "")
        End If
    End Sub

    ''' <summary>
    ''' Attaches the editing handlers, then restores the saved state: the table-wide options from
    ''' the first design row, the three group positions, each text box's position, caption and font,
    ''' the item-description length and the barcode settings. Group positions must be restored
    ''' before the text boxes, because detail and footer boxes subtract their group's Top. With an
    ''' empty design table it stops right after the handlers, leaving the designer defaults in
    ''' place.
    ''' </summary>
    Private Sub Load_Screen()

        ' Caption boxes get Object_KeyDown_Event for moving and Font_Selection for Ctrl+F;
        ' handlers are added on every call, so a second call to Load_Screen would attach them
        ' again.
        AddHandler TXT_BILL_NO.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_BILL_NO.KeyPress, AddressOf Font_Selection

        AddHandler Txt_Bill_No_Value.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_Bill_No_Value.KeyPress, AddressOf Font_Selection

        ' Grp_Header receives the move handler but no font handler.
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

        '--------------------- Detail Value

        AddHandler TXT_ITEM_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_ITEM_TEXT.KeyPress, AddressOf Font_Selection

        AddHandler TXT_QTY_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_QTY_TEXT.KeyPress, AddressOf Font_Selection

        AddHandler TXT_RATE_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_RATE_TEXT.KeyPress, AddressOf Font_Selection

        AddHandler TXT_VALUE_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_VALUE_TEXT.KeyPress, AddressOf Font_Selection

        '--------------------- FOOTER VALUE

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

        '---------------------- Footer Line Area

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

        AddHandler TXT_BILL_REMARK.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_BILL_REMARK.KeyPress, AddressOf Font_Selection

        ' Check_Key is added on top of the handlers attached above; both run on each keypress, and
        ' setting e.Handled in Check_Key does not stop Font_Selection from being called.
        AddHandler TXT_GROSSAMT_VALUE.KeyPress, AddressOf Check_Key
        AddHandler TXT_GROSSAMT_VALUE.KeyPress, AddressOf Font_Selection

        AddHandler TXT_DISCAMT_VALUE.KeyPress, AddressOf Check_Key
        AddHandler TXT_DISCAMT_VALUE.KeyPress, AddressOf Font_Selection

        AddHandler TXT_NETAMT_VALUE.KeyPress, AddressOf Check_Key
        AddHandler TXT_NETAMT_VALUE.KeyPress, AddressOf Font_Selection

        AddHandler TXT_BILL_REMARK.KeyPress, AddressOf Check_Key
        AddHandler TXT_BILL_REMARK.KeyPress, AddressOf Font_Selection

        ' The VAT boxes get only the font handler, so they cannot be moved with the keyboard.
        AddHandler TXT_VAT_VALUE_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_VAT_VALUE_VALUE.KeyPress, AddressOf Font_Selection

        AddHandler TXT_TAX_PER_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_TAX_PER_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_TAX_PER_RATE.KeyPress, AddressOf Font_Selection
        AddHandler TXT_TAX_PER_RATE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_TAXBLE_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_TAXBLE_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_TAXBLE_AMOUNT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_TAXBLE_AMOUNT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_TAX_AMOUNT_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_TAX_AMOUNT_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_TAX_AMOUNT_AMOUNT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_TAX_AMOUNT_AMOUNT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_TOTALAFTAX_TEXT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_TOTALAFTAX_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_TOTALAFTAX_AMOUNT.KeyPress, AddressOf Font_Selection
        AddHandler TXT_TOTALAFTAX_AMOUNT.KeyDown, AddressOf Object_KeyDown_Event

        Dim XX_Ds_Design As New DataSet
        Dim XX_Tran_Master As String = ""
        Dim XX_Msg_Error As String = ""

        Dim XX_Ds_Tran_Master As New DataSet

        XX_Tran_Master = "select * FROM FI_BILL_FORMAT_DESIGN "
        XX_Ds_Design = GetDataSet(XX_Tran_Master, XX_Msg_Error)

        If XX_Ds_Design.Tables(0).Rows.Count = 0 Then Exit Sub
        ' The option columns are written by UPDATEs without WHERE, so any row holds the same value
        ' and row 0 is read; anything other than the exact text "Yes" leaves the box unchecked.
        If XX_Ds_Design.Tables(0).Rows(0)("LTOL_TAX").ToString.Trim = "Yes" Then
            Chk_LTOL_TAX.Checked = True
        Else
            Chk_LTOL_TAX.Checked = False
        End If
        db_Line_Gap.Value = 0
        ' IndexOf returns -1 for a missing column, so a table without Line_Gap keeps the spinner
        ' at 0, and so does a null value. A stored value outside the spinner's Minimum and Maximum
        ' raises an ArgumentOutOfRangeException.
        If XX_Ds_Design.Tables(0).Columns.IndexOf("Line_Gap") > 0 Then
            If Not IsDBNull(XX_Ds_Design.Tables(0).Rows(0)("Line_Gap")) Then
                db_Line_Gap.Value = XX_Ds_Design.Tables(0).Rows(0)("Line_Gap").ToString
            End If
        End If

        If XX_Ds_Design.Tables(0).Rows(0)("Amt_WO_TAX_For_In_Method").ToString.Trim = "Yes" Then
            Chk_Amt_WO_TAX_For_In_Method.Checked = True
        Else
            Chk_Amt_WO_TAX_For_In_Method.Checked = False
        End If
        If XX_Ds_Design.Tables(0).Rows(0)("TAX_BreakUp_Requred").ToString.Trim = "Yes" Then
            Chk_TAX_BreakUp_Requred.Checked = True
        Else
            Chk_TAX_BreakUp_Requred.Checked = False
        End If

        ' Each group row is looked up by name, and its F_TOP and F_LEFT text is converted
        ' implicitly under Option Strict Off into the group's own position.
        XX_Tran_Master = "SELECT * FROM FI_BILL_FORMAT_DESIGN WHERE F_NAME='Grp_Header'"
        XX_Ds_Design = GetDataSet(XX_Tran_Master, XX_Msg_Error)

        If XX_Ds_Design.Tables(0).Rows.Count > 0 Then
            Grp_Header.Top = XX_Ds_Design.Tables(0).Rows(0).Item("F_TOP").ToString.Trim
            Grp_Header.Left = XX_Ds_Design.Tables(0).Rows(0).Item("F_LEFT").ToString.Trim
        End If


        XX_Tran_Master = "SELECT * FROM FI_BILL_FORMAT_DESIGN WHERE F_NAME='Grp_Detail'"
        XX_Ds_Design = GetDataSet(XX_Tran_Master, XX_Msg_Error)
        If XX_Ds_Design.Tables(0).Rows.Count > 0 Then
            Grp_Detail.Top = XX_Ds_Design.Tables(0).Rows(0).Item("F_TOP").ToString.Trim
            Grp_Detail.Left = XX_Ds_Design.Tables(0).Rows(0).Item("F_LEFT").ToString.Trim
        End If


        XX_Tran_Master = "SELECT * FROM FI_BILL_FORMAT_DESIGN WHERE F_NAME='Grp_Footer'"
        XX_Ds_Design = GetDataSet(XX_Tran_Master, XX_Msg_Error)
        If XX_Ds_Design.Tables(0).Rows.Count > 0 Then
            Grp_Footer.Top = XX_Ds_Design.Tables(0).Rows(0).Item("F_TOP").ToString.Trim
            Grp_Footer.Left = XX_Ds_Design.Tables(0).Rows(0).Item("F_LEFT").ToString.Trim
        End If

        ' Read again in full for the per-control pass below, since the group queries replaced the
        ' earlier DataSet.
        XX_Tran_Master = "select * FROM FI_BILL_FORMAT_DESIGN "
        XX_Ds_Design = GetDataSet(XX_Tran_Master, XX_Msg_Error)

        If XX_Ds_Design.Tables(0).Rows.Count = 0 Then Exit Sub

        ' The length spinner is filled from M_Company_Data rather than from the design table, and
        ' only when design rows exist.
        DB_Item_Desc_Char_Length.Value = Val(M_Company_Data.Item_Desc_Char_Length.ToString.Trim)

        Dim X_Rowcount As Short
        X_Rowcount = XX_Ds_Design.Tables(0).Rows.Count - 1
        Dim X_Loop As Short

        ' Every row is compared with every child of all three groups, and it is applied to any
        ' child whose Name equals its F_NAME; group rows and names with no matching child change
        ' nothing.
        For X_Loop = 0 To X_Rowcount
            For Each ctrl As Control In Grp_Header.Controls
                Dim textbxctrl As New TextBox
                ' Each child is assigned to a TextBox variable before the name test, so the groups
                ' are expected to hold only text boxes; a child of another type fails this
                ' conversion.
                textbxctrl = ctrl

                If ctrl.Name.Trim = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_NAME").ToString.Trim Then
                    ' A right-aligned box's stored right edge becomes Left again using the box's
                    ' current width, e.g. 420 - 120 = 300. If the width changed since saving, the
                    ' right edge stays at 420 and Left moves instead.
                    If textbxctrl.TextAlign.ToString.Trim = "Right" Then
                        ctrl.Left = Val(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_LEFT").ToString.Trim) - Val(ctrl.Width)
                    Else
                        ctrl.Left = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_LEFT").ToString.Trim
                    End If

                    ' Header boxes take F_TOP as it is, since it was saved relative to Grp_Header.
                    ctrl.Top = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_TOP").ToString.Trim
                    ctrl.Text = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_TEXT").ToString.Trim
                    If XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                        ' CSng keeps the fraction of the stored size, as Print_Invoice does. Only
                        ' bold is kept, and any other style chosen in the font dialog is not stored.
                        ctrl.Font = New Drawing.Font(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_NAME").ToString.Trim, CSng(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_SIZE")), FontStyle.Bold)
                    Else
                        ctrl.Font = New Drawing.Font(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_NAME").ToString.Trim, CSng(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_SIZE")), FontStyle.Regular)
                    End If
                End If
            Next

            For Each ctrl As Control In Grp_Detail.Controls
                Dim textbxctrl As New TextBox
                textbxctrl = ctrl
                If ctrl.Name.Trim = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_NAME").ToString.Trim Then
                    ' F_TOP for detail boxes includes the group's Top, so it is subtracted using
                    ' the Top just restored above: 210 - 200 = 10. The text minus Integer is
                    ' evaluated as numbers under Option Strict Off.
                    ctrl.Top = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_TOP").ToString.Trim - Grp_Detail.Top
                    If textbxctrl.TextAlign.ToString.Trim = "Right" Then
                        ctrl.Left = Val(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_LEFT").ToString.Trim) - Val(ctrl.Width)
                    Else
                        ctrl.Left = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_LEFT").ToString.Trim
                    End If

                    ctrl.Text = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_TEXT").ToString.Trim
                    If XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                        ctrl.Font = New Drawing.Font(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_NAME").ToString.Trim, CSng(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_SIZE")), FontStyle.Bold)
                    Else
                        ctrl.Font = New Drawing.Font(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_NAME").ToString.Trim, CSng(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_SIZE")), FontStyle.Regular)
                    End If
                End If
            Next

            'TXT_GROSSAMT_TEXT,TXT_GROSSAMT_VALUE,TXT_DISCAMT_TEXT,TXT_DISCAMT_VALUE,TXT_NETAMT_TEXT,TXT_NETAMT_VALUE
            For Each ctrl As Control In Grp_Footer.Controls
                Dim textbxctrl As New TextBox
                textbxctrl = ctrl

                If ctrl.Name.Trim = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_NAME").ToString.Trim Then
                    ' Same conversion as for detail boxes, against Grp_Footer.Top.
                    ctrl.Top = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_TOP").ToString.Trim - Grp_Footer.Top
                    If textbxctrl.TextAlign.ToString.Trim = "Right" Then
                        ctrl.Left = Val(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_LEFT").ToString.Trim) - Val(ctrl.Width)
                    Else
                        ctrl.Left = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_LEFT").ToString.Trim
                    End If

                    ctrl.Text = XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_TEXT").ToString.Trim
                    If XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                        ctrl.Font = New Drawing.Font(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_NAME").ToString.Trim, CSng(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_SIZE")), FontStyle.Bold)
                    Else
                        ctrl.Font = New Drawing.Font(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_NAME").ToString.Trim, CSng(XX_Ds_Design.Tables(0).Rows(X_Loop).Item("F_FONT_SIZE")), FontStyle.Regular)
                    End If
                End If
            Next
        Next

        ' Unchecked unless a matching row holds exactly "True", so with no barcode row the box
        ' stays clear and the spinners keep their designer values.
        Chk_Invoice_BarCodePrint.Checked = False
        XX_Tran_Master = "select * FROM FI_RECEIPT_FORMAT_DESIGN where F_Name='Txt_Invoice_Bar_Code'"
        XX_Ds_Design = GetDataSet(XX_Tran_Master, XX_Msg_Error)
        If XX_Ds_Design.Tables(0).Rows.Count > 0 Then
            Dim XX_I1 As Short
            For XX_I1 = 0 To XX_Ds_Design.Tables(0).Rows.Count - 1
                ' If several rows match, the last one's values end up in the spinners, and any row
                ' holding "True" checks the box.
                If XX_Ds_Design.Tables(0).Rows(XX_I1)("F_Name").ToString.Trim = "Txt_Invoice_Bar_Code" Then
                    db_Invoice_BarCode_Left.Value = Val(XX_Ds_Design.Tables(0).Rows(XX_I1)("f_left").ToString.Trim)
                    DB_Bar_Code_Gap.Value = Val(XX_Ds_Design.Tables(0).Rows(XX_I1)("f_top").ToString.Trim)
                    If XX_Ds_Design.Tables(0).Rows(XX_I1)("F_VISIBLE").ToString.Trim = "True" Then
                        Chk_Invoice_BarCodePrint.Checked = True
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Each wheel event moves the whole header group one pixel, up for a positive Delta and down
    ''' otherwise. Header boxes are saved relative to the group, so this changes only the Grp_Header
    ''' row, not the header text positions Print_Invoice uses.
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
    ''' Moving the detail group does shift printing, because its boxes are saved with the group's
    ''' Top added: moving it down 5 pixels raises every detail F_TOP by 5 on the next save.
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
    ''' Same one-pixel move as the detail group, applied to the footer group.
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
    ''' Lets through only the characters in ValidationString ("#", ",", "." and "0") and backspace,
    ''' character code 8; every other character is marked handled so the box ignores it, e.g. typing
    ''' 5 is dropped.
    ''' </summary>
    Private Sub Check_Key(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim ValidationString As String = "#,.0"
        Try

            If ValidationString.IndexOf(e.KeyChar) = -1 Then

                ' Trim turns a typed space into an empty string, so Asc raises an
                ' ArgumentException and the Catch marks the key handled, which drops spaces too.
                ' Ctrl+F arrives as code 6, which is not whitespace, and is suppressed here, yet
                ' Font_Selection still runs as a separate handler.
                If Asc(e.KeyChar.ToString.Trim) = 8 Then
                    Exit Sub
                End If
                e.Handled = True
            Else

            End If
        Catch ex As Exception
            e.Handled = True
        End Try
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub DB_Item_Desc_Char_Length_ValueChanged(sender As Object, e As EventArgs) Handles DB_Item_Desc_Char_Length.ValueChanged

    End Sub

    ''' <summary>
    ''' Replaces the caption boxes with bilingual English and Arabic sample labels and marks the
    ''' layout unsaved; the captions reach the table only when the design is next saved.
    ''' </summary>
    Private Sub Cmd_Sample_Data_Second_Language_Click(sender As Object, e As EventArgs) Handles Cmd_Sample_Data_Second_Language.Click
        XX_InvoiceSaved = False
        Dim XX_String As String = ""
        XX_String = " Invoice / فاتورة"
        TXT_INVOICE_TITLE.Text = "Invoice / فاتورة"
        XX_String = XX_String & " Bill no / رقم الفاتورة" & vbNewLine
        TXT_BILL_NO.Text = " Bill no / رقم الفاتورة"
        XX_String = XX_String & "Bill Date / تاريخ الفاتورة" & vbNewLine & vbNewLine & vbNewLine
        ' The bill-date caption keeps a trailing line break, which the save code's Trim removes
        ' before storing.
        TXT_BILL_DATE.Text = "Bill Date / تاريخ الفاتورة" & vbNewLine
        XX_String = XX_String & "Item Name/اسم العنصر       Qty/الكمية     Rate/معدل           Value/القيمة        " & vbNewLine & vbNewLine & vbNewLine
        TXT_ITEM_TEXT.Text = "Item Name/اسم العنصر "
        TXT_QTY_TEXT.Text = "Qty / الكمية"
        TXT_RATE_TEXT.Text = "Rate/معدل"
        TXT_VALUE_TEXT.Text = "Value/القيمة"
        XX_String = XX_String & "Gross Amt./المبلغ الإجمالي" & vbNewLine
        TXT_GROSSAMT_TEXT.Text = "Gross Amount/المبلغ الإجمالي"
        XX_String = XX_String & "Discount Amt./مقدار الخصم" & vbNewLine
        TXT_DISCAMT_TEXT.Text = "Discount Amt./مقدار الخصم"
        XX_String = XX_String & "Net Amt./المبالغ المتبقية" & vbNewLine
        TXT_NETAMT_TEXT.Text = "Net Amt./ المبالغ المتبقية"
        XX_String = XX_String & "Name of Cashier / اسم أمين الصندوق"


    End Sub

    ''' <summary>
    ''' KeyPress handler for the caption boxes. Every keypress marks the layout unsaved, ordinary
    ''' typing included; only Ctrl+F, which arrives as character code 6, opens a font dialog seeded
    ''' with the box's current font, and any result other than Cancel applies the chosen font.
    ''' </summary>
    Public Sub Font_Selection(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim XX_FontDialog As Windows.Forms.FontDialog
        XX_FontDialog = New Windows.Forms.FontDialog
        XX_InvoiceSaved = False
        If Asc(e.KeyChar) = 6 Then
            XX_FontDialog.Font = sender.font
            If XX_FontDialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                sender.Font = XX_FontDialog.Font
            End If
        End If
    End Sub

End Class
