''' <summary>
''' Test form whose toolbar buttons and menu items exercise grid fg1 and button myButton1.
''' ToolStripButton2_Click rebuilds fg1's columns from nothing into six named columns.
''' ToolStripButton4_Click then moves one of those columns by name, so it relies on that rebuild
''' having run first. The two test menu items add or remove one row per click, and the remaining
''' handlers show message boxes or set myButton1's layout and text.
''' </summary>
Public Class Frm_Test


    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        MsgBox("in 1")

    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Looks up both columns by their Name, so it needs the names set in
        ' ToolStripButton2_Click; right after that rebuild they sit at indexes 1 and 2.
        fg1.Cols.Move(fg1.Cols("New Name 2").Index, fg1.Cols("New Name 3").Index)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        MsgBox("Change clumns")
        ' Dropping to zero columns discards whatever was there, so each later block can add one
        ' column and configure it at Count - 1; the first increment makes Count 1, so its settings
        ' go to index 0.
        fg1.Cols.Count = 0
        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "New Name"

        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "New Caption" & "2"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing = False
        ' This read-only first column takes the grid's Fixed style.
        fg1.Cols(fg1.Cols.Count - 1).Style = fg1.Styles.Fixed
        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "New Name 2"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Boolean)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "New Caption " & "3"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing = True
        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "New Name 3"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Date)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "New Caption " & "4"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing = True

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "New Name 4"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Int32)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "New Caption " & "5"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing = True
        ' This column gets no DataType; its ComboList below offers three choices separated by
        ' pipes.
        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "New Name 5"
        fg1.Cols(fg1.Cols.Count - 1).Caption = "New Caption " & "6"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing = True
        fg1.Cols(fg1.Cols.Count - 1).ComboList = "Sac" & "|" & "Dar" & "|" & "Bin"

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "New Name 6"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "New Caption " & "7"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing = True
        fg1.Cols(fg1.Cols.Count - 1).ComboList = "..."

    End Sub

    Private Sub ToolStripSplitButton1_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick

    End Sub

    Private Sub TestMenu1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestMenu1ToolStripMenuItem.Click
        ' Each click adds exactly one row.
        fg1.Rows.Count += 1
    End Sub

    Private Sub TestMenu2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestMenu2ToolStripMenuItem.Click
        fg1.Rows.Count -= 1
    End Sub


    Private Sub ToolStripLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripLabel1.Click
        myButton1.Location = New System.Drawing.Point(281, 39)
        myButton1.Name = "Button1"
        myButton1.Size = New System.Drawing.Size(75, 23)
        myButton1.TabIndex = 1
        myButton1.Text = "Button1"
        myButton1.UseVisualStyleBackColor = True
        Dim pDel As DisplayStatus
        ' Wraps MyDel in a DisplayStatus delegate, so invoking pDel with a string shows that
        ' string in a message box.
        pDel = New DisplayStatus(AddressOf MyDel)
    End Sub
    Public Delegate Sub DisplayStatus(ByVal text As String)
    Private Sub MyDel(ByVal pStr As String)
        MsgBox(pStr)
    End Sub
    Public Delegate Sub dfdfdfd(ByVal sss As String)
End Class
