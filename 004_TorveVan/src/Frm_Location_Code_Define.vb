''' <summary>
''' Lets a user who gives the right password change the location code and name in FI_Company_MASTER
''' and copy the code onto the loc_code column of several related tables. Load reads the current
''' values and remembers the code. OK reduces the entry to digits, asks for the password and rejects
''' hyphens. When the company row's MCB is SERVER, it also refuses a code already used as a location
''' short name. The updates then run in sequence, and if the code differs from the one loaded, the
''' user is told to restart and the application ends.
''' </summary>
Public Class Frm_Location_Code_Define
    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing closes the form without saving anything.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Holds the code as read in Load, so OK can tell whether the saved code really changed.
    ''' </summary>
    Dim X_Last_Loc_Code As String = ""

    Private Sub Cmd_MB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_OK.Click
        Dim X_Str As String = ""
        Dim X_Error As String = ""
        Dim X_DS As New DataSet

        ' The cleaned code is written back to the box, so every later check and update uses the
        ' same text.
        Txt_Location_Code.Text = M_Proc_Remove_Non_Numeric_Charactor(Txt_Location_Code.Text.Trim)

        Dim X_PW As String = ""
        ' The password form is disposed only after its text has been read.
        Dim X_Pwd As New Frm_Check_Authorize_Code
        X_Pwd.Text = "Please Enter Password (3*2)"
        X_Pwd.ShowDialog()
        X_PW = X_Pwd.Txt_String.Text.Trim
        X_Pwd.Dispose()
        ' The entry is compared as typed with the POS.ini code; an empty one never passes.
        If X_PW = "" Or X_PW <> M_Location_Code_Password Then
            Dim X_MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry invalid Password....", "", True, 0, True)
            X_MsgBoxThinkSoft.ShowDialog()
            X_MsgBoxThinkSoft.Dispose()
            Exit Sub
        End If

        ' InStr returns a 1-based position, so any hyphen gives a value above zero.
        If InStr(Txt_Location_Code.Text.Trim, "-") > 0 Then
            X_Error = "Sorry Word : -  not Allowed For Location Code"
            Dim X_MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
            X_MsgBoxThinkSoft.ShowDialog()
            Exit Sub
        End If


        ' The duplicate check runs only when the first company row's MCB is SERVER; a failed query
        ' or an empty table skips it and the save goes ahead.
        X_Str = "select MCB from FI_Company_MASTER"
        X_DS = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim = "" Then
            If X_DS.Tables(0).Rows.Count > 0 Then
                If X_DS.Tables(0).Rows(0)("MCB").ToString.Trim = "SERVER" Then
                    X_Str = "select LOC_SNAME from fi_loc_master where LOC_SNAME='" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "'"
                    X_DS = GetDataSet(X_Str, X_Error, "", True)
                    If X_Error.Trim = "" Then
                        If X_DS.Tables(0).Rows.Count > 0 Then
                            X_Error = "Sorry Same location found at Client POS (Check at setup-->menu-->Restaurant Location Master)"
                            Dim X_MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                            X_MsgBoxThinkSoft.ShowDialog()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        Try
            ' With no WHERE clause, every row in each table gets the new code. A failure here
            ' throws to the Catch, so none of the later updates run and no success message
            ' appears.
            X_Str = "update FI_Company_MASTER set loc_code = '" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "',loc_name ='" & Txt_Location_Name.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)
            If X_Error.Trim <> "" Then Throw New Exception(X_Error)

            ' Every station's POS_Updated_Version_DateTime is set to one fixed value.
            X_Str = "UPDATE FI_StationMaster SET POS_Updated_Version_DateTime='01-Jan-2000'"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "update FI_USERMAST set loc_code = '" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "update FI_User_Rights_Master set loc_code = '" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "update FI_Table_Master set loc_code = '" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "update FI_TABLE_GROUP_MASTER set loc_code = '" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "update FI_USERMAST set loc_code = '" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "update FI_Driver_Master set loc_code = '" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)


            X_Str = "update FI_Service_Provider set loc_code = '" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)

            X_Str = "update FI_Payment_SETTLED set loc_code = '" & Txt_Location_Code.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)


        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End Try


        MsgBox("Successfully save location Code........!", MsgBoxStyle.Information, M_MsgBox_Title)
        ' A changed code shows a restart notice, and End then stops the whole application; an
        ' unchanged code leaves the form open.
        If X_Last_Loc_Code.Trim <> Txt_Location_Code.Text.Trim Then
            Dim X_MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Re-Start the Software...........!", "", True, 0, True)
            X_MsgBoxThinkSoft.ShowDialog()
            End

        End If
    End Sub

    Private Sub Frm_Location_Code_Define_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Str As String = ""
        Dim X_Error As String = ""
        Dim X_DS As New DataSet


        X_Str = "select loc_code,loc_name from FI_Company_MASTER"

        Try
            ' Only the first company row is used; an empty result makes Rows(0) throw, which lands
            ' in the Catch, shows the message and closes the form.
            X_DS = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim <> "" Then Throw New Exception(X_Error)

            Txt_Location_Code.Text = X_DS.Tables(0).Rows(0)("loc_code").ToString.Trim
            Txt_Location_Name.Text = X_DS.Tables(0).Rows(0)("loc_name").ToString.Trim
            X_Last_Loc_Code = Txt_Location_Code.Text.Trim

        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Me.Dispose()
            Exit Sub
        End Try

    End Sub

    Private Sub Txt_Location_Code_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Location_Code.GotFocus
        ' Sending END moves the caret past the existing text whenever the box gains focus.
        SendKeys.Send("{END}")
    End Sub

    Private Sub Txt_Location_Code_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Location_Code.TextChanged

    End Sub
End Class
