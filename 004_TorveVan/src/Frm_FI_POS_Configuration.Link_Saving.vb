Partial Public Class Frm_FI_POS_Configuration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the link of the POS location on the screen (added, or changed when the location is
    ''' linked already) through VelriTia's M_Proc_Transactions_FI_POS_LOC_TO_IXBEVO_LOC_LINK.
    ''' </summary>
    Private Sub MB_Cmd_Process_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MB_Cmd_Process.Click
        Save_Data("ADD")
    End Sub

    Private Sub MB_Cmd_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MB_Cmd_Delete.Click
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to delete POS Location : " & Txt_Pos_Loc_Code.Text.Trim & "  ......?", "YesNo", True, 0, True)
        X_MsgBox.ShowDialog()
        Dim X_Yes As Boolean = (X_MsgBox.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES)
        X_MsgBox.Dispose()
        If X_Yes Then Save_Data("DELETE")
    End Sub

    Private Sub Save_Data(ByVal X_Action As String)
        Dim X_Result As String = ""
        If Check_Data(X_Result) = True Then
            Try
                Dim X_Trans As New VelriTia.Transactions("SAPOSRetailOffice", "NR", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                If X_Trans.M_Proc_Transactions_FI_POS_LOC_TO_IXBEVO_LOC_LINK(X_Action, Make_DataSet().GetXml, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_Result) Then
                    Fill_Data_IN_Grid()
                End If
            Catch ex As Exception
                ' A list with nothing chosen (Make_DataSet reads every list's value).
                X_Result = ex.Message
            End Try
        End If
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Result, "", True, 0, True)
        X_MsgBox.ShowDialog()
        X_MsgBox.Dispose()
    End Sub

    ''' <summary>
    ''' Takes the link on the grid's current row into the entry fields, each field by the column
    ''' of its name (Txt_/Cbo_/Db_ and the column); the lists take the stored code, the currency
    ''' lists and the Yes/No lists the stored text.
    ''' </summary>
    Private Sub fg1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.Click
        If fg1.Row < 1 Then Exit Sub
        For J As Integer = 0 To fg1.Cols.Count - 1
            Dim X_Col As String = fg1.Cols(J).Name
            Dim X_Value As String = fg1(fg1.Row, J) & ""
            Dim X_Found() As Control = Me.Controls.Find("Txt_" & X_Col, True).Concat(Me.Controls.Find("Db_" & X_Col, True)).Concat(Me.Controls.Find("Cbo_" & X_Col, True)).Concat(Me.Controls.Find("Cbo_" & X_Col.Replace("PURCHASE", "PURCAHSE"), True)).ToArray
            If X_Found.Length > 0 Then
                If TypeOf X_Found(0) Is NumericUpDown Then
                    CType(X_Found(0), NumericUpDown).Value = Val(X_Value)
                ElseIf TypeOf X_Found(0) Is ComboBox AndAlso CType(X_Found(0), ComboBox).DataSource IsNot Nothing AndAlso Not X_Col.ToLower.StartsWith("curr_code") Then
                    CType(X_Found(0), ComboBox).SelectedValue = X_Value.Trim
                Else
                    X_Found(0).Text = X_Value.Trim
                End If
            End If
        Next
    End Sub

    Private Sub fg1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fg1.KeyUp
        fg1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The caption takes the user to the list it names.
    ''' </summary>
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        Cbo_Credit_to_STAFF.Focus()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub

End Class
