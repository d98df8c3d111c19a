' Adjusts quantities on the sale bill grid fg1 and adds combo items to it. Plus_Minus_Actions is
' the shared worker behind the minus, change-quantity and change-to-return buttons. It refuses
' rows whose KOTNO is filled and changes either a combo header together with its component rows or
' a single row. It asks for action rights before a quantity reaches zero or a return is made,
' collects a return reason for negative lines, and then recalculates the invoice totals and the
' second screen. The quantity buttons only set the pending X_Default_Qty, which
' Procedure_For_Combo_Items also sets before each Insert_Item call and resets to 1 afterwards.
Imports System.Math
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Web.HttpUtility


Partial Public Class Frm_Sale_Transactions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The mode is "+", "-" or "C"; any other value, such as the "-C" passed by the
    ''' change-to-return button, takes the return-quantity path at the end of the single-row branch.
    ''' </summary>
    Private Sub Plus_Minus_Actions(ByVal X_Action_Mode_PLUS_MINUS As String)
        Dim Old_Code As String = ""
        Dim Old_Value_Flag As String = ""

        Dim M_Working_Qty As Double = 00
        Dim M_Working_Amt As Double = 00
        Dim Inc_Row_No As Integer = 0
        Dim Old_Return_Opn_Remark As String = ""
        ' This KOT check looks only at the selected row; in the single-row branch a selection of
        ' row 0 is later moved to the last row, which this check has not seen.
        If fg1(fg1.Row, fg1.Cols.IndexOf("KOTNO")) IsNot Nothing Then
            If fg1(fg1.Row, fg1.Cols.IndexOf("KOTNO")).ToString().Trim() <> "" Then
                Dim Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Sorry KOT already Printed......!", "", True, 0, True)
                Dim iResult As DialogResult = Msg.ShowDialog()
                Msg.Dispose()
                Exit Sub
            End If
        End If
        ' Val turns an empty or non-numeric ComboID into 0, so only rows with a positive combo id
        ' take the combo branch.
        If Val(fg1(fg1.Row, fg1.Cols.IndexOf("ComboID"))) > 0 Then
            Dim X_Combo_ID As Double
            Dim X_Item_ID As Double
            Dim Ro As Int16
            Dim Cl As Int16
            X_Combo_ID = fg1(fg1.Row, fg1.Cols.IndexOf("ComboID"))
            X_Item_ID = fg1(fg1.Row, fg1.Cols.IndexOf("ItemID"))
            ' Column 0 of the selected row is read as a grid row index: it is the loop's first row
            ' and the row reselected at the end, so it must hold the row's own position.
            Cl = fg1(fg1.Row, 0)
            ' Pass 1 runs the checks and rights prompts, pass 2 changes the quantities.
            For X_Pass As Integer = 1 To 2
            For Ro = fg1(fg1.Row, 0) To fg1.Rows.Count - 1
                ' Only the combo header, whose ItemID equals its ComboID, may be changed;
                ' selecting a component row exits with a message on the first iteration before
                ' anything changes.
                If X_Combo_ID <> X_Item_ID Then
                    Dim Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Sorry Wrong Row Selected......!", "", True, 0, True)
                    Dim iResult As DialogResult = Msg.ShowDialog()
                    Msg.Dispose()
                    Exit Sub
                End If
                ' The walk stops at the next header carrying the same combo id, so a later
                ' separate order of that combo is left alone. Plain rows and other combos in
                ' between are skipped, not a stop. Example: header at row 3 with combo 12,
                ' components at rows 4 and 5, another header 12 at row 6: rows 3, 4 and 5 change.
                If Ro > Cl Then
                    If fg1(Ro, fg1.Cols.IndexOf("ItemID")).ToString().Trim() = X_Combo_ID Then
                        Exit For
                    End If
                End If
                If fg1(Ro, fg1.Cols.IndexOf("ComboID")) = X_Combo_ID Then
                    ' Because this check also runs in pass 1, a printed member stops the action
                    ' before any row of the combo is changed.
                    If fg1(Ro, fg1.Cols.IndexOf("KOTNO")) IsNot Nothing AndAlso fg1(Ro, fg1.Cols.IndexOf("KOTNO")).ToString().Trim() <> "" Then
                        Dim Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Sorry already KOT Printed......!", "", True, 0, True)
                        Dim iResult As DialogResult = Msg.ShowDialog()
                        Msg.Dispose()
                        Exit Sub
                    End If
                    If X_Action_Mode_PLUS_MINUS = "-" AndAlso X_Pass = 1 Then
                        ' Taking a row to zero or below needs right 1060, or 1053 once the bill is
                        ' printed. The check runs for each row that crosses zero, before any row
                        ' of the combo is changed.
                        If (fg1(Ro, fg1.Cols.IndexOf("Qty")) - 1) <= 0 Then
                            Dim TCR_Password_User As Long
                            Dim TCR_Function_Code As Int16

                            TCR_Password_User = 0
                            TCR_Function_Code = 1060
                            If Main.ISBillPrinted(Val(lbl_bill_no.Text)) Then
                                TCR_Function_Code = 1053
                            End If
                            If Main.M_Proc_Check_Actions_Rights(TCR_Function_Code, True, TCR_Password_User) = False Then
                                Exit Sub
                            End If
                        End If
                    End If
                    ' Every member, header included, moves by exactly one in pass 2. Unlike a
                    ' single row, a combo row is not pushed past zero, so it can end at 0.
                    If X_Action_Mode_PLUS_MINUS = "+" AndAlso X_Pass = 2 Then
                        fg1(Ro, fg1.Cols.IndexOf("Qty")) += 1
                    End If
                    If X_Action_Mode_PLUS_MINUS = "-" AndAlso X_Pass = 2 Then
                        fg1(Ro, fg1.Cols.IndexOf("Qty")) -= 1
                    End If
                End If
            Next
            Next
            ' Totals are recalculated once, after both passes.
            Calc_Total_Value_INVOICE(fg1, lbl_Gross_Value, lbl_Net_Value, lbl_Discount_Value, lbl_TAX_Value)
            Re_Assign_Value_For_Second_Screen()
            fg1.Row = Cl
        Else
            Try
                Dim ix As Integer = fg1.Row()
                Inc_Row_No = ix.ToString()
                ' Row 0 is treated as no selection, and the last bill line is used instead.
                If Inc_Row_No = 0 Then
                    Inc_Row_No = fg1.Rows.Count - 1
                    fg1.Row = Inc_Row_No
                End If
                If fg1(fg1.Row, fg1.Cols.IndexOf("KOTNO")) Is Nothing OrElse fg1(fg1.Row, fg1.Cols.IndexOf("KOTNO")).ToString().Trim() = "" Then

                    If X_Action_Mode_PLUS_MINUS = "+" Then
                        fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) += 1
                        ' Zero is skipped when going up: a return line at -1 plus one gives 0,
                        ' which is bumped to 1.
                        If fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) = 0 Then
                            fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) += 1
                        End If
                    ElseIf X_Action_Mode_PLUS_MINUS = "-" Then
                        ' Only a step that lands on zero or below asks for rights. For example, 3
                        ' goes to 2 with no prompt, while 1 needs right 1060, or 1053 once the
                        ' bill is printed.
                        If (fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) - 1) <= 0 Then
                            Dim TCR_Password_User As Long
                            Dim TCR_Function_Code As Int16

                            TCR_Password_User = 0
                            TCR_Function_Code = 1060
                            If Main.ISBillPrinted(Val(lbl_bill_no.Text)) Then
                                TCR_Function_Code = 1053
                            End If
                            If Main.M_Proc_Check_Actions_Rights(TCR_Function_Code, True, TCR_Password_User) = False Then
                                Exit Sub
                            End If
                        End If
                        fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) -= 1
                        ' Zero is skipped going down as well, so 1 becomes -1 and the line turns
                        ' into a return of one unit.
                        If fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) = 0 Then
                            fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) -= 1
                        End If
                    ElseIf X_Action_Mode_PLUS_MINUS = "C" Then
                        Dim TmpQ As Double

                        ' The dialog is preloaded with the current quantity. A zero, negative or
                        ' non-numeric entry (Val gives 0) leaves the quantity unchanged.
                        Dim F_Mul_Qty As New Frm_Multi_Qty("Please Enter Qty", fg1(fg1.Row, fg1.Cols.IndexOf("Qty")), False)
                        F_Mul_Qty.ShowDialog()
                        TmpQ = Val(F_Mul_Qty.TextBox1.Text.Trim())
                        If TmpQ > 0 Then
                            fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) = Val(F_Mul_Qty.TextBox1.Text.Trim())
                        End If
                        F_Mul_Qty.Dispose()
                    Else
                        ' Right 1037, or 1053 once the bill is printed, is asked before the
                        ' dialog. An entry of 2 stores -2, and a zero entry keeps the current
                        ' quantity.
                        Dim TCR_Password_User As Long
                        Dim TCR_Function_Code As Int16

                        TCR_Password_User = 0
                        TCR_Function_Code = 1037
                        If Main.ISBillPrinted(Val(lbl_bill_no.Text)) Then
                            TCR_Function_Code = 1053
                        End If
                        If Main.M_Proc_Check_Actions_Rights(TCR_Function_Code, True, TCR_Password_User) = False Then
                            Exit Sub
                        End If
                        Dim F_Mul_Qty As New Frm_Multi_Qty("Please enter Return  Qty", fg1(fg1.Row, fg1.Cols.IndexOf("Qty")), False)
                        F_Mul_Qty.ShowDialog()
                        Dim TmpQ As Double
                        TmpQ = Val(F_Mul_Qty.TextBox1.Text.Trim())
                        If TmpQ > 0 Then
                            fg1(fg1.Row, fg1.Cols.IndexOf("Qty")) = Val(F_Mul_Qty.TextBox1.Text.Trim()) * -1
                        End If
                        F_Mul_Qty.Dispose()
                    End If
                    ' Restores the selection, which is the last row when row 0 was chosen.
                    fg1.Row = Inc_Row_No
                Else
                    ' This is reached when the row chosen here already has a KOTNO. Only "+" acts:
                    ' it asks for a quantity defaulting to the absolute current quantity and
                    ' re-runs the item-code entry for the row's Code with the kg/unit pop-up flag
                    ' turned off, then back on. A zero entry cancels.
                    If X_Action_Mode_PLUS_MINUS = "+" Then
                        Dim FMK As New Frm_Multi_Qty("Qty For : " + fg1(fg1.Row, fg1.Cols.IndexOf("Name")).ToString().Trim(), Math.Abs(fg1(fg1.Row, fg1.Cols.IndexOf("Qty"))), False)

                        FMK.ShowDialog()
                        X_Default_Qty = Val(FMK.TextBox1.Text.Trim())
                        FMK.Dispose()
                        If X_Default_Qty = 0 Then
                            Exit Sub
                        End If
                        Txt_Item_CD.Text = fg1(fg1.Row, fg1.Cols.IndexOf("Code")).ToString().Trim()
                        XX_Kg_Unit_Qty_POP_UP_Required = False
                        Call Txt_item_Cd_Click_Event(Txt_Item_CD)
                        XX_Kg_Unit_Qty_POP_UP_Required = True
                    End If
                    ' Leaving here skips the return remark, the totals and the reselection below
                    ' for every mode.
                    Exit Sub
                End If
            Catch Exp As Exception
                MsgBox(Exp.Message, MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
            End Try
            ' A negative quantity marks a return line, which needs a reason.
            If Val(fg1(fg1.Row, fg1.Cols.IndexOf("Qty"))) < 0 Then
                Dim Rmk As String
                Dim Ds As New DataSet
                Dim Conn As String = ""
                Dim Retstatus As Boolean

                ' A reason is asked for only when the company setting is "1"; otherwise the remark
                ' is set to empty.
                If General_Variables.M_Company_Data.Return_Remark_Y_N = "1" Then
                    Rmk = "select Remarks from  Item_Return_Remark order by Remarks"
                    Ds = GetDataSet(Rmk, Conn, "", True)
                    Do
                        Dim F_HLP_FRM As New Frm_Help("Reason For Return", Rmk, System.DateTime.MinValue, System.DateTime.MinValue, Me, Ds, "")

                        F_HLP_FRM.ShowDialog()
                        ' A help grid holding only its header row means no listed reason was
                        ' picked, so the text shown in LBL_DISPALY is taken. Empty text goes round
                        ' the loop again, so the dialog repeats until a reason is given.
                        If F_HLP_FRM.fg1.Rows.Count = 1 Then
                            If F_HLP_FRM.LBL_DISPALY.Text.Trim() <> "" Then
                                Old_Return_Opn_Remark = F_HLP_FRM.LBL_DISPALY.Text.Trim()
                                Retstatus = True
                                ' Quotes are rejected because the remark is concatenated into the
                                ' insert text below; a rejection also shows the dialog again.
                                If InStr(Old_Return_Opn_Remark, "'") > 0 Then Dim Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Sorry single quote - ' not allowed ", "", True, 0, True) : Dim Result As DialogResult = Msg.ShowDialog() : Msg.Dispose() : Retstatus = False
                                If Retstatus = True Then
                                    Dim Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Do you want to add Reason :" + Old_Return_Opn_Remark + "     In master....?", "YesNo", True, 0, True)

                                    Dim iResult As DialogResult = Msg.ShowDialog()
                                    If Msg.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                                        ' The SQL Server form uses an N'' literal so Unicode
                                        ' reasons survive. If the user declines to save the reason
                                        ' in the master, it is still used for this line.
                                        If General_Variables.M_MS_Access_Database Then
                                            Rmk = "insert into Item_Return_Remark(Remarks) values('" + Old_Return_Opn_Remark.Trim() + "')"

                                            ExecuteSQL(Rmk, Conn)
                                        Else
                                            Rmk = "insert into Item_Return_Remark(Remarks) values(N'" + Old_Return_Opn_Remark.Trim() + "')"

                                            ExecuteSQL(Rmk, Conn)
                                        End If
                                    End If
                                    Msg.Dispose()
                                End If
                                If Retstatus = True Then
                                    F_HLP_FRM.Dispose()
                                    Exit Do
                                End If
                            End If
                        Else
                            ' A picked entry is read from column 1 of the help grid's selected
                            ' row.
                            Old_Return_Opn_Remark = F_HLP_FRM.fg1(F_HLP_FRM.fg1.Row, 1).ToString().Trim()
                            F_HLP_FRM.Dispose()
                            Exit Do
                        End If
                        F_HLP_FRM.Dispose()
                    Loop
                Else
                    Old_Return_Opn_Remark = ""
                End If
                Ds.Dispose()
            End If
            ' This runs for every edit that gets this far, so a line that is no longer negative
            ' has its earlier return remark cleared to empty.
            fg1(fg1.Row, fg1.Cols.IndexOf("Item_Return_Remark")) = Old_Return_Opn_Remark
            Calc_Total_Value_INVOICE(fg1, lbl_Gross_Value, lbl_Net_Value, lbl_Discount_Value, lbl_TAX_Value)
            Re_Assign_Value_For_Second_Screen()
            ' Selects column 1 of the edited row; the combo branch sets fg1.Row instead.
            fg1.Select(Inc_Row_No, 1, Inc_Row_No, 1, False)
        End If
    End Sub

    Private Sub Pic_MINUS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Pic_MINUS.Click
        Call Plus_Minus_Actions("-")
        Txt_Item_CD.Focus()
    End Sub

    Private Sub Cmd_MB_Change_Qty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Change_Qty.Click
        Call Plus_Minus_Actions("C")
        Txt_Item_CD.Focus()
    End Sub

    Private Sub Cmd_MB_Return_Qty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Return_Qty.Click
        ' The grid is not touched: the pending quantity becomes negative, so 3 gives -3, and a
        ' blank or zero entry gives -1.
        Dim FMK As New Frm_Multi_Qty("Please Enter Return Qty", 1, False)

        FMK.ShowDialog()
        If Val(FMK.TextBox1.Text.Trim()) > 0 Then
            X_Default_Qty = Val(FMK.TextBox1.Text.Trim()) * -1
        Else
            X_Default_Qty = -1
        End If
        FMK.Dispose()
    End Sub

    Private Sub Cmd_MB_Qty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Qty.Click
        ' The dialog opens at 0, and any non-positive entry falls back to a pending quantity of 1.
        Dim FMK As New Frm_Multi_Qty("Please Enter Qty", 0, False)

        FMK.ShowDialog()
        If Val(FMK.TextBox1.Text.Trim()) > 0 Then
            X_Default_Qty = Val(FMK.TextBox1.Text.Trim())
        Else
            X_Default_Qty = 1
        End If
        FMK.Dispose()
    End Sub

    Private Sub Cmd_MB_Change_Qty_RETURN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Change_Qty_RETURN.Click
        ' "-C" matches none of "+", "-" or "C", so it takes the rights-checked return-quantity
        ' path.
        Call Plus_Minus_Actions("-C")
        Txt_Item_CD.Focus()
    End Sub

    Private Sub Cmd_MB_Call_Receipt_Selection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Call_Receipt_Selection.Click
        Dim Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Sorry, Utility is under Process......!", "", True, 0, True)
        Dim iResult As DialogResult = Msg.ShowDialog()
        Msg.Dispose()
        Txt_Item_CD.Focus()
    End Sub

    Private Sub Procedure_For_Combo_Items(ByVal X_ComboID As Integer, ByVal X_Combo_Tag As String, ByVal X_Combo_Text As String)
        Dim MyArray As Array = Split(X_Combo_Tag, "|")
        ' The part of the combo text before "::" is passed to the selection form as the combo's
        ' name.
        Dim MyArr As Array = Split(X_Combo_Text, "::")
        Dim M_Multi_Qty As Double

        Dim F_Mul_Qty As New Frm_Multi_Qty("Please Enter Qty", 1, False)
        F_Mul_Qty.ShowDialog()

        ' A zero or non-numeric multiplier cancels before the selection form is shown.
        If Val(F_Mul_Qty.TextBox1.Text.Trim()) > 0 Then
            M_Multi_Qty = Val(F_Mul_Qty.TextBox1.Text.Trim())
        Else
            F_Mul_Qty.Dispose()
            Exit Sub
        End If
        F_Mul_Qty.Dispose()
        Dim FRI_Combo_Items As New Frm_Combo_Items_Selections(X_ComboID, MyArr(0).ToString().Trim(), M_Multi_Qty, lbl_bill_no.Text.Trim(), lbl_Bill_Date.Text.Trim(), lbl_pax.Text.Trim(), lbl_Station_ID.Text.Trim(), lbl_user_name.Text.Trim(), lbl_tables.Text.Trim(), XX_Language_ID_Selected)
        FRI_Combo_Items.ShowDialog()
        Dim X_Temp_Item_Code As String = ""
        Dim X_Temp_Item_Code_Text As String = ""
        Try
            ' More than one row means at least one component was chosen beyond the selection
            ' grid's header row.
            If FRI_Combo_Items.fg1.Rows.Count > 1 Then

                ' The header line is inserted at the multiplier quantity. Its line type is field
                ' index 6 of the tag, so a tag with fewer than seven fields throws, the exception
                ' is caught below, and nothing is inserted.
                X_Default_Qty = M_Multi_Qty
                Dim M_Item_Line_Type As String
                M_Item_Line_Type = X_Combo_Tag.Split("|")(6)
                Insert_Item(X_Combo_Tag, X_Combo_Text, 0, 0, X_ComboID, "", M_Item_Line_Type, 0)

                Dim M_Item_Line_Code As String = ""
                ' Each component is inserted with its own grid quantity, a tag built as
                ' Code|ITEM|Service_Provider_Require|ITEMID|Combo, a text of Name::0, Name_Display
                ' as the line code, and the same combo id as the header.
                For II As Integer = 1 To FRI_Combo_Items.fg1.Rows.Count - 1
                    X_Default_Qty = Val(FRI_Combo_Items.fg1(II, FRI_Combo_Items.fg1.Cols.IndexOf("Qty")).ToString().Trim())
                    X_Temp_Item_Code = FRI_Combo_Items.fg1(II, FRI_Combo_Items.fg1.Cols.IndexOf("Code")).ToString().Trim() + "|ITEM|" + FRI_Combo_Items.fg1(II, FRI_Combo_Items.fg1.Cols.IndexOf("Service_Provider_Require")).ToString().Trim() + "|" + FRI_Combo_Items.fg1(II, FRI_Combo_Items.fg1.Cols.IndexOf("ITEMID")).ToString().Trim() + "|Combo"

                    M_Item_Line_Code = FRI_Combo_Items.fg1(II, FRI_Combo_Items.fg1.Cols.IndexOf("Name_Display")).ToString().Trim()
                    X_Temp_Item_Code_Text = FRI_Combo_Items.fg1(II, FRI_Combo_Items.fg1.Cols.IndexOf("Name")).ToString().Trim() + "::" + "0"
                    Call Insert_Item(X_Temp_Item_Code, X_Temp_Item_Code_Text, 0, 0, X_ComboID, "", M_Item_Line_Code, 0)
                Next
            End If
        Catch ex As Exception
            Dim Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim(), "", True, 0, True)
            Dim iResult As DialogResult = Msg.ShowDialog()
            Msg.Dispose()
        End Try
        ' Resetting to 1 also runs after an error, so the next ordinary item is not inserted with
        ' the last component's quantity.
        X_Default_Qty = 1
        FRI_Combo_Items.Dispose()
    End Sub

    Private Sub Procedure_For_Combo2_Items(ByVal X_Pass_Form As System.Windows.Forms.Form)

    End Sub


End Class
