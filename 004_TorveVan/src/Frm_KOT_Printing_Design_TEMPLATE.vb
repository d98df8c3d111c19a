' Lets a user arrange the fields of a kitchen order ticket on screen, stores that layout in
' FI_KOT_FOMAT_DESIGN, and prints a page from the stored rows. On load, Load_Screen wires key
' handlers to the text boxes and moves the three group boxes and their text boxes to their saved
' positions, then Load_Logo_Data fills the logo position inputs. Cmd_Save_Design_Click writes one
' row per group box and per text box by building a tagged, pipe-separated string that
' Split_String_For_Insert turns into an INSERT. Saving turns on-screen positions into page
' positions: Top becomes group Top plus box Top, and a right-aligned box stores its right edge as
' Left. Load_Screen reverses both conversions, and Print_Invoice draws each stored row at those
' page coordinates.
Imports System.Drawing.Font
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Public Class Frm_KOT_Printing_Design_TEMPLATE
    Private Sub Frm_KOT_Printing_Design_TEMPLATE_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The default caption is set before Load_Screen runs, so a saved F_TEXT row for this box
        ' replaces it.
        If TXT_BILL_NO.Text.Trim = "" Then
            TXT_BILL_NO.Text = "Bill No"
        End If
        Call Load_Screen()
        ' TXT_LINE1 is disabled after its saved position and text are applied. Load_Screen gives
        ' it only a KeyPress handler, so it is never nudged with Ctrl+arrow.
        TXT_LINE1.Enabled = False

        ' For a business type of "Spa" only the button caption changes; the click handler still
        ' asks for a KOT number.
        If General_Variables.M_Company_Data.Type_Of_Business.Trim = "Spa" Then
            Cmd_Print_Invoice.Text = "TOKEN"
        End If

        ' Runs after the layout is restored. When the logo table is empty, the form shows "Record
        ' not found" on every open.
        Call Load_Logo_Data()
    End Sub
    ''' <summary>
    ''' Sends one page of the stored layout to the default printer. A new PrinterSettings reports
    ''' the default printer's name, and Print raises PrintPage, which Print_Invoice handles. The
    ''' text of TXT_BILL_NO is read into the parameter, but Print_Invoice draws only from the table.
    ''' </summary>
    Private Sub Proc_Print_Design(XX_Ref_no As String)
        XX_Ref_no = TXT_BILL_NO.Text.Trim
        Dim PRINTING As PrinterSettings = New PrinterSettings()
        Dim grab_printer As New Printing.PrintDocument
        grab_printer.PrinterSettings.PrinterName = PRINTING.PrinterName
        XX_Ref_no = TXT_BILL_NO.Text.Trim
        ' Each call creates a new PrintDocument and attaches the handler to it. Removing the
        ' handler once Print returns leaves no subscription behind, and one page prints because
        ' Print_Invoice never sets HasMorePages.
        AddHandler grab_printer.PrintPage, AddressOf Print_Invoice
        grab_printer.Print()
        RemoveHandler grab_printer.PrintPage, AddressOf Print_Invoice
    End Sub
    ''' <summary>
    ''' Does the same printing as Proc_Print_Design, without reading the bill number box.
    ''' </summary>
    Private Sub Proc_Print_Invoice()
        Dim PRINTING As PrinterSettings = New PrinterSettings()
        Dim grab_printer As New Printing.PrintDocument
        grab_printer.PrinterSettings.PrinterName = PRINTING.PrinterName
        AddHandler grab_printer.PrintPage, AddressOf Print_Invoice
        grab_printer.Print()
        RemoveHandler grab_printer.PrintPage, AddressOf Print_Invoice
    End Sub
    ''' <summary>
    ''' Draws each stored layout row as plain black text, using the row's own font, size, bold flag
    ''' and page position. Right-aligned rows use a right-to-left StringFormat, so the stored Left
    ''' acts as the right edge: a box saved at Left 100 with Width 150 is stored as 250, and its
    ''' text ends at x = 250.
    ''' </summary>
    Private Sub Print_Invoice(sender As Object, args As System.Drawing.Printing.PrintPageEventArgs)
        Dim X_Size As New SizeF
        X_Size = Nothing
        Dim LABEL_FONT As New Font("Free 3 of 9", 30)
        Dim RECEIPT_FONT3 As New Font("Arial", 14)
        ' Acts as the current row's font. It is disposed and recreated for each drawn row, so only
        ' one row font is alive at a time, and the last one is disposed after the loop.
        Dim Font_IC_Pos As New Font("Arial", 12)
        Dim ds_Invoice_print As New DataSet
        Dim FieldLeft As Short
        Dim FieldTop As Short
        Dim FieldText As String
        Dim fontName_IC As String = ""
        Dim fontSize_IC As Single = 0
        Dim stringFormat As New StringFormat()
        Dim X1 As String = ""
        Dim SQLQuery As String = ""
        stringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
        ' Every visible field row of the table is drawn; the Grp_Header, Grp_Detail and Grp_Footer
        ' rows are skipped. The layout comes from the database, so unsaved on-screen changes do not print.
        SQLQuery = "select * from FI_KOT_FOMAT_DESIGN "
        ' Reads the whole design table in one pass. X1 receives any error text from
        ' Main.GetDataSet.
        ds_Invoice_print = Main.GetDataSet(SQLQuery, X1, "", True)
        For K As Int16 = 0 To ds_Invoice_print.Tables(0).Rows.Count - 1
            ' Group box rows are not drawn. Their children's F_TOP is already page-absolute,
            ' because the save adds the group's Top.
            Select Case ds_Invoice_print.Tables(0).Rows(K)("F_NAME").ToString.Trim
                Case Grp_Header.Name, Grp_Detail.Name, Grp_Footer.Name
                    Continue For
            End Select
            ' F_VISIBLE holds Boolean.ToString text from the save, so hidden boxes are stored as
            ' "False".
            If ds_Invoice_print.Tables(0).Rows(K)("F_VISIBLE").ToString.Trim = "False" Then Continue For
            FieldText = ds_Invoice_print.Tables(0).Rows(K)("F_TEXT").ToString.Trim
            ' CSng parses the stored text, so F_FONT_SIZE must hold a number; non-numeric text
            ' throws here and stops the page.
            fontSize_IC = CSng(ds_Invoice_print.Tables(0).Rows(K)("F_FONT_SIZE").ToString.Trim)
            fontName_IC = ds_Invoice_print.Tables(0).Rows(K)("F_FONT_NAME").ToString.Trim
            Dim fs As FontStyle = Nothing
            ' F_FONT_BOLD_Y_N holds Font.Bold.ToString from the save ("True" or "False"); any
            ' other value prints regular.
            If ds_Invoice_print.Tables(0).Rows(K)("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                fs = FontStyle.Bold
            Else
                fs = FontStyle.Regular
            End If

            Font_IC_Pos.Dispose()
            Font_IC_Pos = New Font(fontName_IC, fontSize_IC, fs)
            ' CShort requires F_LEFT and F_TOP to be numeric and within -32768 to 32767; anything
            ' else throws an exception.
            FieldLeft = CShort(ds_Invoice_print.Tables(0).Rows(K)("F_LEFT").ToString.Trim)
            FieldTop = CShort(ds_Invoice_print.Tables(0).Rows(K)("F_TOP").ToString.Trim)

            ' F_FONT_ALIGN holds a TextBox TextAlign name. Only "Right" uses the right-to-left
            ' format; "Left", "Center" and the group rows' "NA" draw from the stored left edge.
            If ds_Invoice_print.Tables(0).Rows(K)("F_FONT_ALIGN").ToString.Trim = "Right" Then
                args.Graphics.DrawString(FieldText.Trim, Font_IC_Pos, Brushes.Black, FieldLeft, FieldTop, stringFormat)
            Else
                args.Graphics.DrawString(FieldText.Trim, Font_IC_Pos, Brushes.Black, FieldLeft, FieldTop)

            End If
        Next
        Font_IC_Pos.Dispose()
        LABEL_FONT.Dispose()
        RECEIPT_FONT3.Dispose()
        stringFormat.Dispose()
    End Sub
   

    ''' <summary>
    ''' Moves TXT_BILL_NO one pixel per Ctrl+arrow press. The logic matches Object_KeyDown_Event but
    ''' is fixed to this box.
    ''' </summary>
    Private Sub Txt_Bill_No_KeyDown(sender As Object, e As KeyEventArgs)
        ' ModifierKeys is compared for equality, so the box moves only when Ctrl alone is held:
        ' Ctrl+Shift+Left does nothing.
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
        ' Ctrl+Alt+A only shows a message box; nothing is moved or saved.
        If Control.ModifierKeys = Keys.Control + Keys.Alt Then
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
    ''' Shared KeyDown handler for the layout boxes. sender is typed Object, so Left, Top and Tag
    ''' are resolved late at run time and work for any control. Each Ctrl+arrow press shifts the
    ''' control one pixel inside its parent group, and these positions are what
    ''' Cmd_Save_Design_Click stores.
    ''' </summary>
    Private Sub Object_KeyDown_Event(sender As Object, e As KeyEventArgs)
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
        If Control.ModifierKeys = Keys.Control + Keys.Alt Then
            If e.KeyCode = Keys.A Then
                MsgBox("ctrl+alt+A")
            End If
        End If
        ' Enter shows the control's Tag text. The control needs a non-Nothing Tag, or ToString
        ' fails on it.
        If e.KeyCode = Keys.Enter Then
            Dim M_OK_PASSWORD_HIDE As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, sender.tag.ToString.Trim, "", True, 0, True)
            M_OK_PASSWORD_HIDE.ShowDialog()
            M_OK_PASSWORD_HIDE.Dispose()
        End If
    End Sub
    Private Sub Grp_Header_DoubleClick(sender As Object, e As EventArgs) Handles Grp_Header.DoubleClick
    End Sub

    Private Sub Grp_Header_Enter(sender As Object, e As EventArgs) Handles Grp_Header.Enter

    End Sub

    ''' <summary>
    ''' Validates and stores the item name length, then rewrites one design row for each group box
    ''' and for each TextBox inside one. Each row is deleted by F_NAME and inserted again, so the
    ''' table holds one row per control name.
    ''' </summary>
    Private Sub Cmd_Save_Design_Click(sender As Object, e As EventArgs) Handles Cmd_Save_Design.Click
        Dim SQLQuery As String = ""
        Dim ErrorFound As String = ""
        ' The control value is turned into text and compared with a number, which VB does as a
        ' numeric comparison. Values 5 to 50 pass both checks: 4 is rejected here and 51 at the
        ' next check.
        If DB_Item_Desc_Char_Length_KOT.Value.ToString.Trim < 5 Then
            Dim M_MsgBox As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Sorry Length of Item Name Character Not Valid.....!", "", True, 0, True)
            M_MsgBox.ShowDialog()
            M_MsgBox.Dispose()
            Exit Sub
        End If
        If DB_Item_Desc_Char_Length_KOT.Value.ToString.Trim > 50 Then
            Dim M_MsgBox As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Sorry Length of Item Name Character Not Valid.....!", "", True, 0, True)
            M_MsgBox.ShowDialog()
            M_MsgBox.Dispose()
            Exit Sub
        End If
        ' FI_COMPANY_MASTER
        SQLQuery = "update fi_company_master set Item_Desc_Char_Length_KOT = " & Val(DB_Item_Desc_Char_Length_KOT.Value.ToString.Trim)
        Call Main.ExecuteSQL(SQLQuery, ErrorFound)
        If ErrorFound.Trim <> "" Then
            Dim M_MsgBox As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ErrorFound, "", True, 0, True)
            M_MsgBox.ShowDialog()
            M_MsgBox.Dispose()
            Exit Sub
        End If
        SQLQuery = "update fi_company_master set Item_Desc_Char_Length_KOT = " & Val(DB_Item_Desc_Char_Length_KOT.Value.ToString.Trim)
        Call Main.ExecuteSQL(SQLQuery, ErrorFound)
        If ErrorFound.Trim <> "" Then
            Dim M_MsgBox As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ErrorFound, "", True, 0, True)
            M_MsgBox.ShowDialog()
            M_MsgBox.Dispose()
            Exit Sub
        End If
        ' Reloads the company variables, so General_Variables.M_Company_Data holds the new length
        ' that Load_Screen reads on the next open.
        Main.Set_Variables_from_FI_Company_MASTER(ErrorFound)
        '---------------------------------------------
        'Save Header Info to DataBase
        '---------------------------------------------
        Dim X_GP_HEADER As GroupBox
        ' Builds the tagged record "#TAG#value|" that Split_String_For_Insert parses. Group boxes
        ' store their own form Top and Left, with "NA" for alignment, bold and color, which
        ' Print_Invoice never reads because it skips these rows.
        X_GP_HEADER = Grp_Header
        SQLQuery = "#NM#" & X_GP_HEADER.Name.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#NT#" & X_GP_HEADER.Text.Trim & "|"
        SQLQuery = SQLQuery & "#FN#" & X_GP_HEADER.Font.Name.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#FS#" & X_GP_HEADER.Font.Size.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#T#" & X_GP_HEADER.Top.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#L#" & X_GP_HEADER.Left.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#TA#NA|"
        SQLQuery = SQLQuery & "#FB#NA|"
        SQLQuery = SQLQuery & "#FC#NA|"
        SQLQuery = SQLQuery & "#RP#" & X_GP_HEADER.Parent.Name.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#VI#" & X_GP_HEADER.Visible.ToString.Trim & "|"

        ' For the three group rows, a failed delete or insert shows the error and ends the whole
        ' save. Rows already written stay written.
        Dim SQLDeleteQuery = "DELETE FROM FI_KOT_FOMAT_DESIGN WHERE F_NAME='" & X_GP_HEADER.Name.ToString.Trim & "'"
        Call Main.ExecuteSQL(SQLDeleteQuery, ErrorFound)
        If Show_Save_Error(ErrorFound) Then Exit Sub
        Dim Q1 As String = Split_String_For_Insert(SQLQuery).ToString.Trim
        Call Main.ExecuteSQL(Q1, ErrorFound)
        If Show_Save_Error(ErrorFound) Then Exit Sub

        '---------------------------------------------
        'Save Detail Info to DataBase
        '---------------------------------------------
        Dim X_GP_DETAIL As GroupBox
        X_GP_DETAIL = Grp_Detail
        SQLQuery = "#NM#" & X_GP_DETAIL.Name.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#NT#" & X_GP_DETAIL.Text.Trim & "|"
        SQLQuery = SQLQuery & "#FN#" & X_GP_DETAIL.Font.Name.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#FS#" & X_GP_DETAIL.Font.Size.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#T#" & X_GP_DETAIL.Top.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#L#" & X_GP_DETAIL.Left.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#TA#NA|"
        SQLQuery = SQLQuery & "#FB#NA|"
        SQLQuery = SQLQuery & "#FC#NA|"
        SQLQuery = SQLQuery & "#RP#" & X_GP_DETAIL.Parent.Name.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#VI#" & X_GP_DETAIL.Visible.ToString.Trim & "|"

        SQLDeleteQuery = "DELETE FROM FI_KOT_FOMAT_DESIGN WHERE F_NAME='" & X_GP_DETAIL.Name.ToString.Trim & "'"
        Call Main.ExecuteSQL(SQLDeleteQuery, ErrorFound)
        If Show_Save_Error(ErrorFound) Then Exit Sub
        Q1 = Split_String_For_Insert(SQLQuery).ToString.Trim
        Call Main.ExecuteSQL(Q1, ErrorFound)
        If Show_Save_Error(ErrorFound) Then Exit Sub

        '---------------------------------------------
        'Save Footer Info to DataBase
        '---------------------------------------------
        Dim X_GP_FOOTER As GroupBox
        X_GP_FOOTER = Grp_Footer
        SQLQuery = "#NM#" & X_GP_FOOTER.Name.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#NT#" & X_GP_FOOTER.Text.Trim & "|"
        SQLQuery = SQLQuery & "#FN#" & X_GP_FOOTER.Font.Name.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#FS#" & X_GP_FOOTER.Font.Size.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#T#" & X_GP_FOOTER.Top.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#L#" & X_GP_FOOTER.Left.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#TA#NA|"
        SQLQuery = SQLQuery & "#FB#NA|"
        SQLQuery = SQLQuery & "#FC#NA|"
        SQLQuery = SQLQuery & "#RP#" & X_GP_FOOTER.Parent.Name.ToString.Trim & "|"
        SQLQuery = SQLQuery & "#VI#" & X_GP_FOOTER.Visible.ToString.Trim & "|"

        SQLDeleteQuery = "DELETE FROM FI_KOT_FOMAT_DESIGN WHERE F_NAME='" & X_GP_FOOTER.Name.ToString.Trim & "'"
        Call Main.ExecuteSQL(SQLDeleteQuery, ErrorFound)
        If Show_Save_Error(ErrorFound) Then Exit Sub
        Q1 = Split_String_For_Insert(SQLQuery).ToString.Trim
        Call Main.ExecuteSQL(Q1, ErrorFound)
        If Show_Save_Error(ErrorFound) Then Exit Sub

        '---------------------------------------------
        'Save Header Items to DataBase
        '---------------------------------------------
        For Each Txt As Control In Grp_Header.Controls
            ' Only TextBox children are saved; labels or other controls in the group get no row.
            If TypeOf (Txt) Is TextBox Then
                Dim X_Txt As New TextBox
                X_Txt = Txt
                SQLQuery = "#NM#" & Txt.Name.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#NT#" & Txt.Text.Trim & "|"
                SQLQuery = SQLQuery & "#FN#" & Txt.Font.Name.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#FS#" & Txt.Font.Size.ToString.Trim & "|"
                ' "+" binds tighter than "&", so the two values are added as numbers before
                ' joining. A box at Top 20 in a group at Top 40 is stored as 60, its page
                ' position.
                SQLQuery = SQLQuery & "#T#" & Val(Txt.Top.ToString.Trim) + Val(Grp_Header.Top.ToString.Trim).ToString.Trim & "|"
                ' A right-aligned box stores its right edge. For Left 100 and Width 150 the stored
                ' value is 250, which Load_Screen turns back into 100 by subtracting the width.
                If X_Txt.TextAlign.ToString.Trim = "Right" Then
                    SQLQuery = SQLQuery & "#L#" & (Val(Txt.Left.ToString.Trim) + Val(Txt.Width.ToString.Trim)).ToString.Trim & "|"
                Else
                    SQLQuery = SQLQuery & "#L#" & Txt.Left.ToString.Trim & "|"
                End If
                SQLQuery = SQLQuery & "#TA#" & X_Txt.TextAlign.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#FB#" & X_Txt.Font.Bold.ToString.Trim & "|"
                ' Color.Name gives a known color name such as "Black", or a hex ARGB string for a
                ' color that has no name.
                SQLQuery = SQLQuery & "#FC#" & X_Txt.ForeColor.Name.Trim & "|"
                SQLQuery = SQLQuery & "#RP#" & Txt.Parent.Name.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#VI#" & Txt.Visible.ToString.Trim & "|"

                SQLDeleteQuery = "DELETE FROM FI_KOT_FOMAT_DESIGN WHERE F_NAME='" & Txt.Name.ToString.Trim & "'"
                ' Unlike the group rows, an error from an item's insert is shown and the loop goes
                ' on to the next text box.
                Call Main.ExecuteSQL(SQLDeleteQuery, ErrorFound)
                Q1 = Split_String_For_Insert(SQLQuery).ToString.Trim
                Call Main.ExecuteSQL(Q1, ErrorFound)
                If ErrorFound.Trim <> "" Then
                    Dim M_MsgBox As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ErrorFound, "", True, 0, True)
                    M_MsgBox.ShowDialog()
                    M_MsgBox.Dispose()

                End If
            End If
        Next
        '---------------------------------------------
        'Save Detail Items to DataBase
        '---------------------------------------------
        For Each Txt As Control In Grp_Detail.Controls
            ' Uses the same record layout as the header items, with Top offset by Grp_Detail.Top.
            If TypeOf (Txt) Is TextBox Then
                Dim X_Txt As New TextBox
                X_Txt = Txt
                SQLQuery = "#NM#" & Txt.Name.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#NT#" & Txt.Text.Trim & "|"
                SQLQuery = SQLQuery & "#FN#" & Txt.Font.Name.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#FS#" & Txt.Font.Size.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#T#" & Val(Txt.Top.ToString.Trim) + Val(Grp_Detail.Top.ToString.Trim).ToString.Trim & "|"
                If X_Txt.TextAlign.ToString.Trim = "Right" Then
                    SQLQuery = SQLQuery & "#L#" & (Val(Txt.Left.ToString.Trim) + Val(Txt.Width.ToString.Trim)).ToString.Trim & "|"
                Else
                    SQLQuery = SQLQuery & "#L#" & Txt.Left.ToString.Trim & "|"
                End If
                SQLQuery = SQLQuery & "#TA#" & X_Txt.TextAlign.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#FB#" & X_Txt.Font.Bold.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#FC#" & X_Txt.ForeColor.Name.Trim & "|"
                SQLQuery = SQLQuery & "#RP#" & Txt.Parent.Name.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#VI#" & Txt.Visible.ToString.Trim & "|"

                SQLDeleteQuery = "DELETE FROM FI_KOT_FOMAT_DESIGN WHERE F_NAME='" & Txt.Name.ToString.Trim & "'"
                Call Main.ExecuteSQL(SQLDeleteQuery, ErrorFound)
                Q1 = Split_String_For_Insert(SQLQuery).ToString.Trim
                Call Main.ExecuteSQL(Q1, ErrorFound)
                If ErrorFound.Trim <> "" Then
                    Dim M_MsgBox As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ErrorFound, "", True, 0, True)
                    M_MsgBox.ShowDialog()
                    M_MsgBox.Dispose()

                End If
            End If
        Next

        '---------------------------------------------
        'Save Footer Items to DataBase
        '---------------------------------------------
        For Each Txt As Control In Grp_Footer.Controls
            ' Uses the same record layout as the header items, with Top offset by Grp_Footer.Top.
            If TypeOf (Txt) Is TextBox Then
                Dim X_Txt As New TextBox
                X_Txt = Txt
                SQLQuery = "#NM#" & Txt.Name.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#NT#" & Txt.Text.Trim & "|"
                SQLQuery = SQLQuery & "#FN#" & Txt.Font.Name.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#FS#" & Txt.Font.Size.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#T#" & Val(Txt.Top.ToString.Trim) + Val(Grp_Footer.Top.ToString.Trim).ToString.Trim & "|"
                If X_Txt.TextAlign.ToString.Trim = "Right" Then
                    SQLQuery = SQLQuery & "#L#" & (Val(Txt.Left.ToString.Trim) + Val(Txt.Width.ToString.Trim)).ToString.Trim & "|"
                Else
                    SQLQuery = SQLQuery & "#L#" & Txt.Left.ToString.Trim & "|"
                End If
                SQLQuery = SQLQuery & "#TA#" & X_Txt.TextAlign.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#FB#" & X_Txt.Font.Bold.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#FC#" & X_Txt.ForeColor.Name.Trim & "|"
                SQLQuery = SQLQuery & "#RP#" & Txt.Parent.Name.ToString.Trim & "|"
                SQLQuery = SQLQuery & "#VI#" & Txt.Visible.ToString.Trim & "|"

                SQLDeleteQuery = "DELETE FROM FI_KOT_FOMAT_DESIGN WHERE F_NAME='" & Txt.Name.ToString.Trim & "'"
                Call Main.ExecuteSQL(SQLDeleteQuery, ErrorFound)
                Q1 = Split_String_For_Insert(SQLQuery).ToString.Trim
                Call Main.ExecuteSQL(Q1, ErrorFound)
                If ErrorFound.Trim <> "" Then
                    Dim M_MsgBox As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ErrorFound, "", True, 0, True)
                    M_MsgBox.ShowDialog()
                    M_MsgBox.Dispose()

                End If
            End If
        Next

        ' Shown once the loops finish, whether or not an item insert reported an error along the
        ' way.
        MsgBox("Successfully save design..........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
    End Sub
    ''' <summary>
    ''' Turns a "#TAG#value|" string into an INSERT for the eleven design columns. Values are
    ''' appended in the order the tagged parts arrive, while the column list is fixed. Callers must
    ''' therefore pass NM, NT, FN, FS, T, L, TA, FB, FC, RP, VI in that order, with NM first because
    ''' it is the only value written without a leading comma.
    ''' </summary>
    Private Function Split_String_For_Insert(X_Line As String) As String
        Dim X_Insert As String = ""
        Dim arr() As String

        ' The trailing "|" leaves an empty last element, which the loop bound UBound(arr) - 1
        ' skips.
        arr = X_Line.Split("|"c)
        X_Insert = "insert into FI_KOT_FOMAT_DESIGN("
        X_Insert += "F_NAME"
        X_Insert += ",F_TEXT"
        X_Insert += ",F_FONT_NAME"
        X_Insert += ",F_FONT_SIZE"
        X_Insert += ",F_TOP"
        X_Insert += ",F_LEFT"
        X_Insert += ",F_FONT_ALIGN"
        X_Insert += ",F_FONT_BOLD_Y_N"
        X_Insert += ",F_FONT_COLOR"
        X_Insert += ",F_REPORT_PART"
        X_Insert += ",F_VISIBLE"
        X_Insert += ") values("
        For i As Int16 = 0 To UBound(arr) - 1
            ' InStr with CompareMethod.Text matches tags without regard to case.
            If InStr(arr(i), "#NM#", CompareMethod.Text) > 0 Then
                If General_Variables.M_MS_Access_Database Then
                    ' In Access mode plain quoted literals are used; otherwise the N prefix marks
                    ' them as Unicode string literals. The name is inserted as-is, without quote
                    ' doubling.
                    X_Insert = X_Insert & "'" & Replace(arr(i), "#NM#", "") & "'"
                Else
                    X_Insert = X_Insert & "N'" & Replace(arr(i), "#NM#", "") & "'"
                End If
            End If
            If InStr(arr(i), "#NT#", CompareMethod.Text) > 0 Then
                If General_Variables.M_MS_Access_Database Then
                    ' Single quotes in the text are doubled, so "Chef's" becomes 'Chef''s'.
                    X_Insert = X_Insert & ",'" & Replace(Replace(arr(i), "#NT#", ""), "'", "''") & "'"
                Else
                    X_Insert = X_Insert & ",N'" & Replace(Replace(arr(i), "#NT#", ""), "'", "''") & "'"
                End If
            End If
            If InStr(arr(i), "#FN#", CompareMethod.Text) > 0 Then
                X_Insert = X_Insert & ",'" & Replace(arr(i), "#FN#", "") & "'"
            End If
            ' Font size, Top and Left go in unquoted as numbers. Their text comes from ToString in
            ' the current culture; a comma decimal separator in the font size is written as a point.
            If InStr(arr(i), "#FS#", CompareMethod.Text) > 0 Then
                X_Insert = X_Insert & "," & Replace(Replace(arr(i), "#FS#", ""), ",", ".")
            End If
            ' Top and Left are inserted unquoted, so the record must carry numeric text for them.
            If InStr(arr(i), "#T#", CompareMethod.Text) > 0 Then
                X_Insert = X_Insert & "," & Replace(arr(i), "#T#", "")
            End If
            If InStr(arr(i), "#L#", CompareMethod.Text) > 0 Then
                X_Insert = X_Insert & "," & Replace(arr(i), "#L#", "")
            End If
            If InStr(arr(i), "#TA#", CompareMethod.Text) > 0 Then
                X_Insert = X_Insert & ",'" & Replace(arr(i), "#TA#", "") & "'"
            End If
            If InStr(arr(i), "#FB#", CompareMethod.Text) > 0 Then
                X_Insert = X_Insert & ",'" & Replace(arr(i), "#FB#", "") & "'"
            End If
            If InStr(arr(i), "#FC#", CompareMethod.Text) > 0 Then
                X_Insert = X_Insert & ",'" & Replace(arr(i), "#FC#", "") & "'"
            End If
            If InStr(arr(i), "#RP#", CompareMethod.Text) > 0 Then
                X_Insert = X_Insert & ",'" & Replace(arr(i), "#RP#", "") & "'"
            End If
            If InStr(arr(i), "#VI#", CompareMethod.Text) > 0 Then
                X_Insert = X_Insert & ",'" & Replace(arr(i), "#VI#", "") & "'"
            End If
        Next
        X_Insert = X_Insert & ")"
        Return X_Insert.ToString.Trim
    End Function

    ''' <summary>
    ''' Prints the stored layout straight to the default printer through Proc_Print_Design; no
    ''' preview window is opened here.
    ''' </summary>
    Private Sub Cmd_Print_Preview_Click(sender As Object, e As EventArgs) Handles Cmd_Print_Preview.Click
        Call Proc_Print_Design("")

    End Sub
    Private Sub Cmd_Print_Invoice_Click(sender As Object, e As EventArgs) Handles Cmd_Print_Invoice.Click
        ' InputBox returns an empty string on Cancel, so Cancel, blank and non-numeric input all
        ' return silently. IsNumeric accepts decimals, and CLng then rounds them: "12.7" becomes
        ' 13.
        Dim M_KOT_No As String = InputBox("Please Enter KOT No: ")
        If M_KOT_No.Trim = "" Then Exit Sub
        If Not IsNumeric(M_KOT_No) Then Exit Sub
        Call Main.Print_KOT_FROM_DLL(CLng(M_KOT_No))
    End Sub
    ''' <summary>
    ''' Runs once, from Load. A second call would attach every handler again, and each key press
    ''' would then move a box two pixels. It then restores the saved layout: group boxes first, then
    ''' every text box matched by name.
    ''' </summary>
    Private Sub Load_Screen()
        AddHandler TXT_BILL_NO.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_BILL_NO.KeyPress, AddressOf Main.Font_Selection

        AddHandler Txt_Bill_No_Value.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_Bill_No_Value.KeyPress, AddressOf Main.Font_Selection

        ' Grp_Header gets only the key-nudge handler, so the group itself can be moved with
        ' Ctrl+arrows.
        AddHandler Grp_Header.KeyDown, AddressOf Object_KeyDown_Event

        AddHandler TXT_CO_LINE1.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_CO_LINE1.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_INVOICE_TITLE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_INVOICE_TITLE.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_BILL_DATE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_BILL_DATE.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_BILL_DATE_VALUE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_BILL_DATE_VALUE.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_MODE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_MODE.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_MODE_VALUE.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_MODE_VALUE.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_LINE1.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_ITEM_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_ITEM_TEXT.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_QTY_TEXT.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_QTY_TEXT.KeyPress, AddressOf Main.Font_Selection

        AddHandler Txt_KOT_No_Value.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler Txt_KOT_No_Value.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_BILL_REMARK.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_BILL_REMARK.KeyPress, AddressOf Main.Font_Selection

        AddHandler TXT_KOT_NO.KeyDown, AddressOf Object_KeyDown_Event
        AddHandler TXT_KOT_NO.KeyPress, AddressOf Main.Font_Selection

        '------------------------------------------------------------------
        'Load Interface State from Data Base
        '------------------------------------------------------------------
        Dim ds_GetData As New DataSet
        Dim SQLQuery As String
        Dim ErrorFound As String = ""

        Dim ds_Company_Master As New DataSet
        'Set_Screen Variables
        SQLQuery = "select * FROM FI_KOT_FOMAT_DESIGN "
        ds_GetData = Main.GetDataSet(SQLQuery, ErrorFound, "", True)
        ' With an empty design table the designer layout stays as it is, and the item length input
        ' is not loaded from company data.
        If ds_GetData.Tables(0).Rows.Count = 0 Then Exit Sub
        ' Attach the Items in Address Header
        SQLQuery = "SELECT * FROM FI_KOT_FOMAT_DESIGN WHERE F_NAME='Grp_Header'"
        ds_GetData = Main.GetDataSet(SQLQuery, ErrorFound, "", True)
        If ds_GetData.Tables(0).Rows.Count > 0 Then
            ' The stored text is converted implicitly to the Integer Top and Left. Group positions
            ' are set before the item loop, because item Top is worked out relative to them.
            Grp_Header.Top = ds_GetData.Tables(0).Rows(0)("F_TOP").ToString.Trim
            Grp_Header.Left = ds_GetData.Tables(0).Rows(0)("F_LEFT").ToString.Trim
        End If
        SQLQuery = "SELECT * FROM FI_KOT_FOMAT_DESIGN WHERE F_NAME='Grp_Detail'"
        ds_GetData = Main.GetDataSet(SQLQuery, ErrorFound, "", True)
        If ds_GetData.Tables(0).Rows.Count > 0 Then
            Grp_Detail.Top = ds_GetData.Tables(0).Rows(0)("F_TOP").ToString.Trim
            Grp_Detail.Left = ds_GetData.Tables(0).Rows(0)("F_LEFT").ToString.Trim
        End If
        SQLQuery = "SELECT * FROM FI_KOT_FOMAT_DESIGN WHERE F_NAME='Grp_Footer'"
        ds_GetData = Main.GetDataSet(SQLQuery, ErrorFound, "", True)
        If ds_GetData.Tables(0).Rows.Count > 0 Then
            Grp_Footer.Top = ds_GetData.Tables(0).Rows(0)("F_TOP").ToString.Trim
            Grp_Footer.Left = ds_GetData.Tables(0).Rows(0)("F_LEFT").ToString.Trim
        End If
        SQLQuery = "select * FROM FI_KOT_FOMAT_DESIGN "
        ds_GetData = Main.GetDataSet(SQLQuery, ErrorFound, "", True)
        If ds_GetData.Tables(0).Rows.Count = 0 Then Exit Sub
        ' Shows the saved company value, which the save limits to 5 to 50.
        DB_Item_Desc_Char_Length_KOT.Value = Val(General_Variables.M_Company_Data.Item_Desc_Char_Length_KOT.ToString.Trim)
        ' For each stored row, every child of all three groups is checked by name. Group rows
        ' match no child and change nothing here.
        For i As Int16 = 0 To ds_GetData.Tables(0).Rows.Count - 1
            For Each Txt As Control In Grp_Header.Controls
                Dim X_Txt As New TextBox
                ' Every child of the group boxes is treated as a TextBox here, so these groups are
                ' expected to hold only text boxes.
                X_Txt = Txt

                If Txt.Name.Trim = ds_GetData.Tables(0).Rows(i)("F_NAME").ToString.Trim Then
                    If X_Txt.TextAlign.ToString.Trim = "Right" Then
                        ' Reverses the save: a stored right edge of 250 for a box 150 wide gives
                        ' Left 100.
                        Txt.Left = Val(ds_GetData.Tables(0).Rows(i)("F_LEFT").ToString.Trim) - Val(Txt.Width)
                    Else
                        Txt.Left = ds_GetData.Tables(0).Rows(i)("F_LEFT").ToString.Trim
                    End If

                    ' Reverses the save's offset: a stored Top of 60 in a group at Top 40 gives 20
                    ' inside the group.
                    Txt.Top = ds_GetData.Tables(0).Rows(i)("F_TOP").ToString.Trim - Grp_Header.Top
                    Txt.Text = ds_GetData.Tables(0).Rows(i)("F_TEXT").ToString.Trim
                    If ds_GetData.Tables(0).Rows(i)("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                        ' CSng keeps the fraction of the stored size, as Print_Invoice does.
                        Txt.Font = New Font(ds_GetData.Tables(0).Rows(i)("F_FONT_NAME").ToString.Trim, CSng(ds_GetData.Tables(0).Rows(i)("F_FONT_SIZE")), FontStyle.Bold)
                    Else
                        Txt.Font = New Font(ds_GetData.Tables(0).Rows(i)("F_FONT_NAME").ToString.Trim, CSng(ds_GetData.Tables(0).Rows(i)("F_FONT_SIZE")), FontStyle.Regular)
                    End If
                End If
            Next
            For Each Txt As Control In Grp_Detail.Controls
                Dim X_Txt As New TextBox
                X_Txt = Txt

                If Txt.Name.Trim = ds_GetData.Tables(0).Rows(i)("F_NAME").ToString.Trim Then
                    ' Same restore as the header items, with Top made relative to Grp_Detail.
                    Txt.Top = ds_GetData.Tables(0).Rows(i)("F_TOP").ToString.Trim - Grp_Detail.Top
                    If X_Txt.TextAlign.ToString.Trim = "Right" Then
                        Txt.Left = Val(ds_GetData.Tables(0).Rows(i)("F_LEFT").ToString.Trim) - Val(Txt.Width)
                    Else
                        Txt.Left = ds_GetData.Tables(0).Rows(i)("F_LEFT").ToString.Trim
                    End If

                    Txt.Text = ds_GetData.Tables(0).Rows(i)("F_TEXT").ToString.Trim
                    If ds_GetData.Tables(0).Rows(i)("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                        Txt.Font = New Font(ds_GetData.Tables(0).Rows(i)("F_FONT_NAME").ToString.Trim, CSng(ds_GetData.Tables(0).Rows(i)("F_FONT_SIZE")), FontStyle.Bold)
                    Else
                        Txt.Font = New Font(ds_GetData.Tables(0).Rows(i)("F_FONT_NAME").ToString.Trim, CSng(ds_GetData.Tables(0).Rows(i)("F_FONT_SIZE")), FontStyle.Regular)
                    End If
                End If
            Next
            For Each Txt As Control In Grp_Footer.Controls
                Dim X_Txt As New TextBox
                X_Txt = Txt

                If Txt.Name.Trim = ds_GetData.Tables(0).Rows(i)("F_NAME").ToString.Trim Then
                    ' Same restore as the header items, with Top made relative to Grp_Footer.
                    Txt.Top = ds_GetData.Tables(0).Rows(i)("F_TOP").ToString.Trim - Grp_Footer.Top
                    If X_Txt.TextAlign.ToString.Trim = "Right" Then
                        Txt.Left = Val(ds_GetData.Tables(0).Rows(i)("F_LEFT").ToString.Trim) - Val(Txt.Width)
                    Else
                        Txt.Left = ds_GetData.Tables(0).Rows(i)("F_LEFT").ToString.Trim
                    End If

                    Txt.Text = ds_GetData.Tables(0).Rows(i)("F_TEXT").ToString.Trim
                    If ds_GetData.Tables(0).Rows(i)("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                        Txt.Font = New Font(ds_GetData.Tables(0).Rows(i)("F_FONT_NAME").ToString.Trim, CSng(ds_GetData.Tables(0).Rows(i)("F_FONT_SIZE")), FontStyle.Bold)
                    Else
                        Txt.Font = New Font(ds_GetData.Tables(0).Rows(i)("F_FONT_NAME").ToString.Trim, CSng(ds_GetData.Tables(0).Rows(i)("F_FONT_SIZE")), FontStyle.Regular)
                    End If
                End If
            Next
        Next


    End Sub
    ''' <summary>
    ''' A positive wheel Delta moves the group up one pixel per event and a negative one moves it
    ''' down; the new Top is stored on the next save.
    ''' </summary>
    Private Sub Grp_Header_MouseWheel(sender As Object, e As MouseEventArgs) Handles Grp_Header.MouseWheel
        If e.Delta > 0 Then
            Grp_Header.Top = Grp_Header.Top - 1
        Else
            Grp_Header.Top = Grp_Header.Top + 1
        End If
    End Sub

    Private Sub Grp_Detail_Enter(sender As Object, e As EventArgs) Handles Grp_Detail.Enter

    End Sub

    Private Sub Grp_Detail_MouseWheel(sender As Object, e As MouseEventArgs) Handles Grp_Detail.MouseWheel
        If e.Delta > 0 Then
            Grp_Detail.Top = Grp_Detail.Top - 1
        Else
            Grp_Detail.Top = Grp_Detail.Top + 1
        End If
    End Sub

    Private Sub Grp_Footer_MouseWheel(sender As Object, e As MouseEventArgs) Handles Grp_Footer.MouseWheel
        If e.Delta > 0 Then
            Grp_Footer.Top = Grp_Footer.Top - 1
        Else
            Grp_Footer.Top = Grp_Footer.Top + 1
        End If
    End Sub
    ''' <summary>
    ''' Lets through only '#', ',', '.', '0' and backspace, whose code is 8; every other key is
    ''' marked handled and so blocked. A space trims to an empty string, Asc then throws, and the
    ''' Catch blocks the key as well.
    ''' </summary>
    Private Sub Check_Key(sender As Object, e As KeyPressEventArgs)
        Dim X As String
        X = "#,.0"
        Try
            If X.IndexOf(e.KeyChar) = -1 Then
                If Asc(e.KeyChar.ToString.Trim) = 08 Then
                    Exit Sub
                Else
                    e.Handled = True
                End If

            Else

            End If
        Catch exp As Exception
            e.Handled = True
            Exit Sub
        End Try

    End Sub

    Private Sub TXT_BILL_REMARK_TextChanged(sender As Object, e As EventArgs) Handles TXT_BILL_REMARK.TextChanged

    End Sub

    ''' <summary>
    ''' Replaces the logo position: every row is deleted and one row holding the four input values
    ''' is inserted. If the delete fails, the save stops before the insert.
    ''' </summary>
    Private Sub Cmd_MB_Save_Logo_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Save_Logo.Click
        Dim SQLQuery As String = ""
        Dim ErrorFound As String = ""
        Dim DS_Data As New DataSet
        SQLQuery = "delete from FI_Logo_Picture_Printing_KOT"
        Call Main.ExecuteSQL(SQLQuery, ErrorFound)
        If Show_Save_Error(ErrorFound) Then Exit Sub
        SQLQuery = "INSERT INTO FI_Logo_Picture_Printing_KOT("
        SQLQuery += " P_X "
        SQLQuery += ",P_Y "
        SQLQuery += ",P_WIDTH "
        SQLQuery += ",P_HEIGHT "
        SQLQuery += ") VALUES("
        SQLQuery &= db_X.Value
        SQLQuery += "," & DB_Y.Value
        SQLQuery += "," & DB_WIDTH.Value
        SQLQuery += "," & DB_HEIGHT.Value
        SQLQuery += ")"
        Call Main.ExecuteSQL(SQLQuery, ErrorFound)
        If Show_Save_Error(ErrorFound) Then Exit Sub
        Dim M_OK As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "SuccessFully Save Logo Position for KOT.......!", "", True, 0, True)
        M_OK.ShowDialog()
        M_OK.Dispose()
    End Sub
    ''' <summary>
    ''' Shows ErrorFound and returns True when it is not blank, so callers write "If
    ''' Show_Save_Error(...) Then Exit Sub" to stop at the first failure.
    ''' </summary>
    Private Function Show_Save_Error(ErrorFound As String) As Boolean
        If ErrorFound.Trim = "" Then Return False
        Dim M_MsgBox As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ErrorFound, "", True, 0, True)
        M_MsgBox.ShowDialog()
        M_MsgBox.Dispose()
        Return True
    End Function
    ''' <summary>
    ''' Loads the first logo position row into the four inputs. A read error or an empty table shows
    ''' a message and leaves the inputs at their designer values.
    ''' </summary>
    Private Sub Load_Logo_Data()
        Dim SQLQuery As String = ""
        Dim ErrorFound As String = ""
        Dim DS_Data As New DataSet
        SQLQuery = "select * from FI_Logo_Picture_Printing_KOT"
        DS_Data = Main.GetDataSet(SQLQuery, ErrorFound, "", True)
        If ErrorFound.Trim <> "" Then
            Dim M_OK As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ErrorFound, "", True, 0, True)
            M_OK.ShowDialog()
            M_OK.Dispose()
            Exit Sub
        End If
        If DS_Data.Tables(0).Rows.Count = 0 Then
            Dim M_OK As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Record not found", "", True, 0, True)
            M_OK.ShowDialog()
            M_OK.Dispose()
            Exit Sub
        End If
        ' The text values convert implicitly to the Decimal Value, so a stored number outside an
        ' input's Minimum and Maximum throws here.
        db_X.Value = DS_Data.Tables(0).Rows(0)("P_X").ToString
        DB_Y.Value = DS_Data.Tables(0).Rows(0)("P_Y").ToString
        DB_WIDTH.Value = DS_Data.Tables(0).Rows(0)("P_WIDTH").ToString
        DB_HEIGHT.Value = DS_Data.Tables(0).Rows(0)("P_HEIGHT").ToString
        DS_Data.Dispose()

    End Sub

End Class
