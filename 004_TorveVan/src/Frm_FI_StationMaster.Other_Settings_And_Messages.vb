' Handles the save and test buttons on the station master settings pages. These cover removing the
' outgoing email settings, pinging over the socket link, choosing which reports are emailed, PLU
' field positions, general station options, SMS command and standard message texts, clearing
' pending email events, and weighing scale parameters. Each handler builds SQL in the shared X_Str
' field and runs it through ExecuteSQL or GetDataSet, which leave any error text in the shared
' X_Error field; a blank X_Error means success, and anything else is shown to the user. The PLU
' and weighing scale handlers then re-read the saved columns into
' General_Variables.M_FI_StationMaster, so later code reading that in-memory record sees the new
' values. Every message box is shown modally and disposed straight after it closes.
Imports ThinkSoftLib001.Printing
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Data.SqlClient


Partial Public Class Frm_FI_StationMaster
    Inherits Form

#Region "SECTION ABOUT Send Email Reports"
    ''' <summary>
    ''' Asks for confirmation, then deletes every row of FI_SmartReports_Email_Detail (the statement
    ''' has no WHERE clause). On success it also blanks the six email text boxes so the form matches
    ''' the now empty table.
    ''' </summary>
    Private Sub Cmd_Remove_SMTP_Click(sender As Object, e As EventArgs) Handles Cmd_Remove_SMTP.Click
        ' Starts at 0, so any dialog result other than 1 counts as No and the method leaves
        ' without touching the table.
        Dim m_Yes_No As Integer = 0

        Dim mmsg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Are you sure to Remove SMTP (Outgoing email settings)......?", "YesNo", True, 0, True)
        mmsg.ShowDialog()
        ' The return value is read before Dispose, and only 1 is treated as Yes.
        m_Yes_No = mmsg.X_Return_Value
        mmsg.Dispose()
        If m_Yes_No <> 1 Then
            Exit Sub
        End If

        ' X_Str and X_Error are form-level fields shared by every handler here. ExecuteSQL writes
        ' its error text into X_Error, and a blank value means the statement ran.
        X_Str = "delete from FI_SmartReports_Email_Detail"
        ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim = "" Then
            Dim mmsg2 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "SMTP (Outgoing email settings) removed", "", True, 0, True)
            mmsg2.ShowDialog()
            mmsg2.Dispose()


            ' The boxes are cleared only on the success path; after a failed delete they keep
            ' their old values.
            Txt_Email_ID.Text = ""
            txt_SMPT_Address.Text = ""
            Txt_PassWord.Text = ""
            Txt_To_Email_ID.Text = ""
            Txt_CC_Email_ID.Text = ""
            Txt_BCC_Email_ID.Text = ""
        Else
            Dim mmsg2 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, X_Error, "", True, 0, True)
            mmsg2.ShowDialog()
            mmsg2.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Sends a #PING# request through GetDataFromSocket_NEW and judges the link by the reply text
    ''' alone. The request carries a one-row dataset holding this device's id.
    ''' </summary>
    Private Sub Cmd_Check_Connection_Click(sender As Object, e As EventArgs) Handles Cmd_Check_Connection.Click
        Dim m_Reply As String = ""

        Try
            ' The status label is set and DoEvents lets it repaint before the socket call blocks
            ' the UI thread.
            Frm_Client.lblDownload.Text = "Preparing..."
            Application.DoEvents()

            ' Package shape: DataSet SOCK_PACKAGE holding table SOCK_DATA with one column,
            ' DEVICE_ID, and one row carrying gsDeviceID.
            Dim m_Package As New DataSet("SOCK_PACKAGE")
            Dim m_DataTable As DataTable
            m_DataTable = New DataTable("SOCK_DATA")
            'Create Parent Column Header
            Dim m_DeviceID As DataColumn = New DataColumn("DEVICE_ID", GetType(String))
            m_DataTable.Columns.Add(m_DeviceID)

            'Populate Detail Table
            Dim m_DataRow As DataRow


            m_DataRow = m_DataTable.NewRow
            m_DataRow("DEVICE_ID") = gsDeviceID
            m_DataTable.Rows.Add(m_DataRow)


            'Setting Parent Table and Details 
            m_Package.Tables.Add(m_DataTable)

            ' Only the returned string is used afterwards. If anything above throws, m_Reply keeps
            ' its initial blank value.
            m_Reply = GetDataFromSocket_NEW("#PING#", m_Package, Nothing, 30, 4, "", "Request For PING", Me)

        Catch ex As Exception
            ' After this message the method carries on to the reply check with m_Reply still
            ' blank. The user then also sees "Error while Communicating".
            MsgBox(ex.Message)
        End Try


        ' CompareMethod.Text makes InStr case-insensitive and it returns 0 when the text is
        ' absent. So "REPLY", "#reply#" or "Reply OK" anywhere in the string all count as success.
        If InStr(m_Reply, "REPLY", CompareMethod.Text) > 0 Then
            Dim mmsg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Successfully Communicated..........!", "", True, 0, True)
            mmsg.ShowDialog()
            mmsg.Dispose()
        Else
            ' A non-blank reply without REPLY is shown word for word; only a blank reply gets the
            ' generic error text.
            If m_Reply.Trim <> "" Then
                Dim mmsg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, m_Reply, "", True, 0, True)
                mmsg.ShowDialog()
                mmsg.Dispose()
            Else
                Dim mmsg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Error while Communicating", "", True, 0, True)
                mmsg.ShowDialog()
                mmsg.Dispose()
            End If
        End If

    End Sub
#End Region

#Region "SECTION FOR NEW COMMAND"
    ''' <summary>
    ''' Opens the station list modally and disposes it once it closes.
    ''' </summary>
    Private Sub Cmd_MB_Station_List_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Station_List.Click
        Dim mstation_LIST As New Frm_FI_StationMaster_LIST
        mstation_LIST.ShowDialog()
        mstation_LIST.Dispose()
    End Sub
#End Region


    ''' <summary>
    ''' Saves the five Yes/No report flags. Every other report needs cashier closing on: with
    ''' Cashier Closing "No" and, say, Item Summary "Yes", the user is warned and nothing is
    ''' written. With Cashier Closing "Yes", any mix of the rest is saved.
    ''' </summary>
    Private Sub Cmd_MN_Save_Send_Detail_Click(sender As Object, e As EventArgs) Handles Cmd_MN_Save_Send_Detail.Click
        If Cbo_Send_Cashier_Closing.Text.Trim = "No" And (Cbo_Send_Item_Summary.Text.Trim = "Yes" Or Cbo_Send_Deleted_Items.Text.Trim = "Yes" Or Cbo_Send_Service_Summary.Text.Trim = "Yes" Or Cbo_Send_Consolidated_Sale_Summary.Text.Trim = "Yes") Then
            Dim ms As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Please Make Cashier Closing Report ON........!", "", True, 0, True)

            ms.ShowDialog()
            ms.Dispose()
            Exit Sub
        End If
        ' The UPDATE has no WHERE clause, so it sets these flags on every row of
        ' FI_SmartReports_Email_Detail. An UPDATE that matches no rows changes nothing. The combo
        ' texts go in as they stand, trimmed and quoted.
        X_Str = "update FI_SmartReports_Email_Detail set "
        X_Str = X_Str & " Send_Cashier_Closing='" & Cbo_Send_Cashier_Closing.Text.Trim & "'"
        X_Str = X_Str & ",Send_Item_Summary='" & Cbo_Send_Item_Summary.Text.Trim & "'"
        X_Str = X_Str & ",Send_Deleted_Items='" & Cbo_Send_Deleted_Items.Text.Trim & "'"
        X_Str = X_Str & ",Send_Service_Summary='" & Cbo_Send_Service_Summary.Text.Trim & "'"
        X_Str = X_Str & ",Send_Consolidated_Summary='" & Cbo_Send_Consolidated_Sale_Summary.Text.Trim & "'"
        ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            Dim msE As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, X_Error, "", True, 0, True)
            msE.ShowDialog()
            msE.Dispose()
            Exit Sub
        End If
        Dim ms2 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Successfully Saved", "", True, 0, True)

        ms2.ShowDialog()
        ms2.Dispose()
    End Sub

    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint

    End Sub

    ''' <summary>
    ''' Writes the eight PLU start and length values for the current station, then reads them back
    ''' into General_Variables.M_FI_StationMaster. Only a failure of the UPDATE stops the method
    ''' early.
    ''' </summary>
    Private Sub Cmd_MB_Save_PLU_Settings_Click(sender As Object, e As EventArgs) Handles t.Click

        X_Str = "update FI_StationMaster set "
        ' The first four values are concatenated straight from each control's Value. The last four
        ' pass through Val first, which turns them into a number before they are added to the SQL
        ' text.
        X_Str = X_Str & " PLU_ITEM_CD_START = " & db_PLU_ITEM_CD_START.Value
        X_Str = X_Str & ",PLU_ITEM_CD_LENGTH = " & Db_PLU_ITEM_CD_LENGTH.Value
        X_Str = X_Str & ",PLU_AMOUNT_START = " & Db_PLU_AMOUNT_START.Value
        X_Str = X_Str & ",PLU_AMOUNT_LENGTH = " & Db_PLU_AMOUNT_LENGTH.Value
        X_Str = X_Str & ",PLU_WEIGHT_START=" & Val(Db_PLU_WEIGHT_START.Value)
        X_Str = X_Str & ",PLU_WEIGHT_LENGTH=" & Val(Db_PLU_WEIGHT_LENGTH.Value)
        X_Str = X_Str & ",PLU_RATE_START=" & Val(Db_PLU_RATE_START.Value)
        X_Str = X_Str & ",PLU_RATE_LENGTH=" & Val(DB_PLU_RATE_LENGTH.Value)
        ' The WHERE clause limits the change to the station whose id is held in
        ' M_FI_StationMaster.StationID.
        X_Str = X_Str & " WHERE StationID =" & M_FI_StationMaster.StationID
        ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            Dim mmsg2 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, X_Error, "", True, 0, True)
            mmsg2.ShowDialog()
            mmsg2.Dispose()
            Exit Sub
        End If

        '' REFRESH GL DATA

        X_Str = "select PLU_ITEM_CD_START,PLU_ITEM_CD_LENGTH,PLU_AMOUNT_START,PLU_AMOUNT_LENGTH"
        X_Str = X_Str & ",PLU_RATE_START"
        X_Str = X_Str & ",PLU_RATE_LENGTH"
        X_Str = X_Str & ",PLU_WEIGHT_START"
        X_Str = X_Str & ",PLU_WEIGHT_LENGTH "
        X_Str = X_Str & " from FI_StationMaster where StationID = " & M_FI_StationMaster.StationID

        ' GetDataSet fills the shared X_Ds. If this read fails or finds no row, the in-memory
        ' values keep their previous contents, yet the success message below is still shown.
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                ' Each column is stored as its trimmed string form; a database null becomes an
                ' empty string through ToString.
                General_Variables.M_FI_StationMaster.PLU_ITEM_CD_START = X_Ds.Tables(0).Rows(0).Item("PLU_ITEM_CD_START").ToString().Trim()
                General_Variables.M_FI_StationMaster.PLU_ITEM_CD_LENGTH = X_Ds.Tables(0).Rows(0).Item("PLU_ITEM_CD_LENGTH").ToString().Trim()
                General_Variables.M_FI_StationMaster.PLU_AMOUNT_START = X_Ds.Tables(0).Rows(0).Item("PLU_AMOUNT_START").ToString().Trim()
                General_Variables.M_FI_StationMaster.PLU_AMOUNT_LENGTH = X_Ds.Tables(0).Rows(0).Item("PLU_AMOUNT_LENGTH").ToString().Trim()
                General_Variables.M_FI_StationMaster.PLU_RATE_START = X_Ds.Tables(0).Rows(0).Item("PLU_RATE_START").ToString().Trim()
                General_Variables.M_FI_StationMaster.PLU_RATE_LENGTH = X_Ds.Tables(0).Rows(0).Item("PLU_RATE_LENGTH").ToString().Trim()
                General_Variables.M_FI_StationMaster.PLU_WEIGHT_START = X_Ds.Tables(0).Rows(0).Item("PLU_WEIGHT_START").ToString().Trim()
                General_Variables.M_FI_StationMaster.PLU_WEIGHT_LENGTH = X_Ds.Tables(0).Rows(0).Item("PLU_WEIGHT_LENGTH").ToString().Trim()
            End If
        End If

        Dim mm2 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "SuccessFully Saved PLU Settings........!", "", True, 0, True)
        mm2.ShowDialog()
        mm2.Dispose()

    End Sub

    ''' <summary>
    ''' Builds one UPDATE of FI_StationMaster for the current station from the message options,
    ''' several combo boxes, two checked lists and the table group list, then reloads the company
    ''' variables. Errors from the UPDATE are thrown into the Catch, so one message box reports them
    ''' and the success message is skipped.
    ''' </summary>
    Private Sub Cmd_MB_Save_Other_Settings_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Save_Other_Settings.Click
        Try

            ' The Yes/No combo decides db_MESS_RPB before it is used: exactly "Yes" gives 1, and
            ' any other text, blank included, gives 0. The comparison is case-sensitive and
            ' untrimmed.
            If Cbo_MESS_RPB.Text = "Yes" Then
                Me.db_MESS_RPB.Value = 1
            Else
                Me.db_MESS_RPB.Value = 0
            End If

            X_Str = "update FI_StationMaster set "
            X_Str = X_Str & " MESS_MBR=" & Me.DB_MESS_MBR.Value
            X_Str = X_Str & ",MESS_RPB=" & Me.db_MESS_RPB.Value
            X_Str = X_Str & ",StockDisplay_BO ='" & Cbo_StockDisplay_BO.Text.Trim & "'"

            X_Str = X_Str & ",Additional_Billing_Printer_DELIVERY = '" & Cbo_Additional_Billing_Printer_DELIVERY.Text.Trim & "'"
            X_Str = X_Str & ",Additional_Billing_Printer_COUNTER = '" & Cbo_Additional_Billing_Printer_COUNTER.Text.Trim & "'"
            ' Unlike the other combo texts here, this one is not trimmed before it is quoted.
            X_Str = X_Str & ",Bill_Details_Position ='" & Cbo_Bill_Details_Position.Text & "'"
            '-- STATION FOR SELECTION

            For cith As Int16 = 0 To Me.CkhList_Station_For.Items.Count - 1
                ' The item at index i maps to column Allow_(i+1) and is stored as '1' when
                ' checked, '0' otherwise. For example, three items with the first and third
                ' checked append ",Allow_1='1',Allow_2='0',Allow_3='1'". Items past the ninth add
                ' nothing, and Allow columns with no matching item are left unchanged.
                If cith + 1 = 1 Then
                    If CkhList_Station_For.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Allow_1='1'"
                    Else
                        X_Str = X_Str + ",Allow_1='0'"
                    End If
                End If
                If cith + 1 = 2 Then
                    If CkhList_Station_For.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Allow_2='1'"
                    Else
                        X_Str = X_Str + ",Allow_2='0'"
                    End If
                End If
                If cith + 1 = 3 Then
                    If CkhList_Station_For.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Allow_3='1'"
                    Else
                        X_Str = X_Str + ",Allow_3='0'"
                    End If
                End If
                If cith + 1 = 4 Then
                    If CkhList_Station_For.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Allow_4='1'"
                    Else
                        X_Str = X_Str + ",Allow_4='0'"
                    End If
                End If
                If cith + 1 = 5 Then
                    If CkhList_Station_For.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Allow_5='1'"
                    Else
                        X_Str = X_Str + ",Allow_5='0'"
                    End If
                End If
                If cith + 1 = 6 Then
                    If CkhList_Station_For.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Allow_6='1'"
                    Else
                        X_Str = X_Str + ",Allow_6='0'"
                    End If
                End If
                If cith + 1 = 7 Then
                    If CkhList_Station_For.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Allow_7='1'"
                    Else
                        X_Str = X_Str + ",Allow_7='0'"
                    End If
                End If
                If cith + 1 = 8 Then
                    If CkhList_Station_For.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Allow_8='1'"
                    Else
                        X_Str = X_Str + ",Allow_8='0'"
                    End If
                End If
                If cith + 1 = 9 Then
                    If CkhList_Station_For.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Allow_9='1'"
                    Else
                        X_Str = X_Str + ",Allow_9='0'"
                    End If
                End If
            Next


            '============================================
            '-- DIRECT EMAIL REQUEST
            '============================================
            For cith As Int16 = 0 To Me.CkhList_Direct_Email_Required.Items.Count - 1
                ' Same mapping as the Allow columns, here from CkhList_Direct_Email_Required to
                ' Image_Email_1 through Image_Email_6. Items after the sixth are ignored.
                If cith + 1 = 1 Then
                    If CkhList_Direct_Email_Required.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Image_Email_1='1'"
                    Else
                        X_Str = X_Str + ",Image_Email_1='0'"
                    End If
                End If
                If cith + 1 = 2 Then
                    If CkhList_Direct_Email_Required.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Image_Email_2='1'"
                    Else
                        X_Str = X_Str + ",Image_Email_2='0'"
                    End If
                End If
                If cith + 1 = 3 Then
                    If CkhList_Direct_Email_Required.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Image_Email_3='1'"
                    Else
                        X_Str = X_Str + ",Image_Email_3='0'"
                    End If
                End If
                If cith + 1 = 4 Then
                    If CkhList_Direct_Email_Required.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Image_Email_4='1'"
                    Else
                        X_Str = X_Str + ",Image_Email_4='0'"
                    End If
                End If
                If cith + 1 = 5 Then
                    If CkhList_Direct_Email_Required.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Image_Email_5='1'"
                    Else
                        X_Str = X_Str + ",Image_Email_5='0'"
                    End If
                End If
                If cith + 1 = 6 Then
                    If CkhList_Direct_Email_Required.GetItemChecked(cith) = True Then
                        X_Str = X_Str + ",Image_Email_6='1'"
                    Else
                        X_Str = X_Str + ",Image_Email_6='0'"
                    End If
                End If

            Next


            '-- TABLE GROUP SELECTION 

            Dim mret_ds As New DataSet
            ' m_TABLE_CD_COMMA_SEP collects the codes of the checked table groups as a
            ' comma-separated list.
            Dim m_Table_Cdwise As String = ""
            Dim m_TABLE_CD_COMMA_SEP As String = ""

            For cith As Int16 = 0 To Me.Chk_TableGroup.Items.Count - 1
                If Chk_TableGroup.GetItemChecked(cith) = True Then

                    ' Each checked group is looked up by its displayed name, with single quotes
                    ' doubled. A name that finds no row, or a lookup that fails, is skipped
                    ' without a message.
                    m_Table_Cdwise = "select table_grp_cd from FI_TABLE_GROUP_MASTER where table_grp_name='" & Chk_TableGroup.Items(cith).ToString.Trim.Replace("'", "''") & "'"
                    mret_ds = Main.GetDataSet(m_Table_Cdwise, X_Error, "", True)
                    If X_Error.Trim = "" Then
                        If mret_ds.Tables(0).Rows.Count > 0 Then
                            ' Each found code is appended with a trailing comma, so checking the
                            ' groups with codes 2 and 5 builds "2,5,".
                            m_TABLE_CD_COMMA_SEP = m_TABLE_CD_COMMA_SEP & mret_ds.Tables(0).Rows(0)(0).ToString.Trim & ","

                        End If
                    End If
                End If
            Next

            If m_TABLE_CD_COMMA_SEP.Trim <> "" Then
                ' Drops the trailing comma, turning "2,5," into "2,5". Codes are trimmed when
                ' appended, so the trimmed and untrimmed lengths agree. With nothing checked, the
                ' empty string is saved.
                m_TABLE_CD_COMMA_SEP = m_TABLE_CD_COMMA_SEP.Substring(0, m_TABLE_CD_COMMA_SEP.Trim.Length - 1)
            End If

            X_Str = X_Str & ",Table_Group_Selection='" & m_TABLE_CD_COMMA_SEP.Trim & "'"

            ' mret_ds is reassigned by every lookup in the loop; this releases the last one.
            mret_ds.Dispose()

            X_Str = X_Str & " WHERE StationID =" & M_FI_StationMaster.StationID
            ' This call reassigns X_Error, so any error text left by a failed group lookup is
            ' replaced by the UPDATE's result.
            Main.ExecuteSQL(X_Str, X_Error)
            If X_Error.Trim <> "" Then
                ' Throwing hands the error to the Catch below, which skips the success message and
                ' the variable reload.
                Throw New Exception(X_Error)
            End If

            Dim mmsg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "SuccessFully Saved Data.........!", "", True, 0, True)
            mmsg.ShowDialog()
            mmsg.Dispose()

            ' Runs only after a successful save. An error from the reload is shown, but the saved
            ' row stays as written.
            Main.Set_Variables_from_FI_Company_MASTER(X_Error)
            If X_Error.Trim <> "" Then
                Dim mmsg2 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, X_Error, "", True, 0, True)
                mmsg2.ShowDialog()
                mmsg2.Dispose()

            End If

        Catch ex As Exception
            Dim mmsg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            mmsg.ShowDialog()
            mmsg.Dispose()

        End Try
        ' Runs after both the success and the error path.
        Cmd_MB_Save_Other_Settings.BaseColor = Color.Black


    End Sub

    ''' <summary>
    ''' Closes the form by disposing it directly.
    ''' </summary>
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The destination and message are required only when a command is entered. With a blank
    ''' command, the table is still rewritten, holding whatever the other two boxes contain.
    ''' </summary>
    Private Sub Cmd_Save_SMS_Command_Click(sender As Object, e As EventArgs) Handles Cmd_Save_SMS_Command.Click
        If txt_SMS_COMMAND.Text.Trim <> "" Then
            If txt_SMS_TO.Text.Trim = "" Then
                MsgBox("Please enter SMS TO to Detail", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
                txt_SMS_TO.Focus()
                Exit Sub
            End If
            If txt_SMS_MESSAGE.Text.Trim = "" Then
                MsgBox("Please enter SMS Message to Detail", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
                txt_SMS_MESSAGE.Focus()
                Exit Sub
            End If
        End If
        ' Deleting every row before the insert keeps FI_SMS_COMMAND at a single row. The insert
        ' runs only when the delete did.
        X_Str = "delete from FI_SMS_COMMAND"
        ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Critical, General_Variables.M_MsgBox_Title)
            Exit Sub
        End If
        ' Each value is trimmed and has its single quotes doubled before it is quoted.
        X_Str = "insert into FI_SMS_COMMAND(SMS_COMMAND,SMS_TO,SMS_MESSAGE) values("
        X_Str = X_Str & "'" & txt_SMS_COMMAND.Text.Trim.Replace("'", "''") & "'"
        X_Str = X_Str & ",'" & txt_SMS_TO.Text.Trim.Replace("'", "''") & "'"
        X_Str = X_Str & ",'" & txt_SMS_MESSAGE.Text.Trim.Replace("'", "''") & "')"
        ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Critical, General_Variables.M_MsgBox_Title)
            Exit Sub
        End If
        MsgBox("SuccessFully Saved........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
    End Sub

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click

    End Sub

    ''' <summary>
    ''' Only updates the existing row with code 1. If no such row exists, nothing is stored, since
    ''' no insert follows.
    ''' </summary>
    Private Sub Cmd_Std_Message_Invoice_Start_Click(sender As Object, e As EventArgs) Handles Cmd_Std_Message_Invoice_Start.Click
        X_Str = "update FI_SMS_PARAMETER set Std_Message ='" & Txt_Std_Message_Invoice_Start.Text.Trim.Replace("'", "''") & "' "
        X_Str = X_Str & " where code = 1"
        ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Critical, General_Variables.M_MsgBox_Title)
            Exit Sub
        End If
        MsgBox("SuccessFully Saved........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
    End Sub

    ''' <summary>
    ''' Same as the invoice start message but for the row with code 2, again update-only.
    ''' </summary>
    Private Sub Cmd_Std_Message_Invoice_End_Click(sender As Object, e As EventArgs) Handles Cmd_Std_Message_Invoice_End.Click
        X_Str = "update FI_SMS_PARAMETER set Std_Message ='" & Txt_Std_Message_Invoice_End.Text.Trim.Replace("'", "''") & "' "
        X_Str = X_Str & " where code = 2 "
        ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Critical, General_Variables.M_MsgBox_Title)
            Exit Sub
        End If
        MsgBox("SuccessFully Saved........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
    End Sub

    ''' <summary>
    ''' Deleting the code 3 row before inserting it makes the save work whether or not that row
    ''' existed. A blank text box stores a single space instead of the text.
    ''' </summary>
    Private Sub Cmd_Std_Message_Delivery_Invoice_Start_Click(sender As Object, e As EventArgs) Handles Cmd_Std_Message_Delivery_Invoice_Start.Click

        X_Str = "delete from FI_SMS_PARAMETER where Code=3"
        ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Critical, General_Variables.M_MsgBox_Title)
            Exit Sub
        End If
        If Txt_Std_Message_Delilvery_Invoice_Start.Text.Trim <> "" Then
            X_Str = "insert into FI_SMS_PARAMETER("
            X_Str = X_Str & " Code"
            X_Str = X_Str & ",Name"
            X_Str = X_Str & ",Parameter"
            X_Str = X_Str & ",Std_Message"
            X_Str = X_Str & ") values ("
            X_Str = X_Str & " 3"
            X_Str = X_Str & ",'Message at Start Bill For Delivery'"
            X_Str = X_Str & ",'1'"
            ' The emptiness check uses the trimmed text, but the stored message is the untrimmed
            ' text with quotes doubled.
            X_Str = X_Str & ",'" & Txt_Std_Message_Delilvery_Invoice_Start.Text.Replace("'", "''") & "'"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
        Else

            X_Str = "insert into FI_SMS_PARAMETER("
            X_Str = X_Str & " Code"
            X_Str = X_Str & ",Name"
            X_Str = X_Str & ",Parameter"
            X_Str = X_Str & ",Std_Message"
            X_Str = X_Str & ") values ("
            X_Str = X_Str & " 3"
            X_Str = X_Str & ",'Message at Start Bill For Delivery'"
            X_Str = X_Str & ",'1'"
            X_Str = X_Str & ",' '"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
        End If
        ' At this point X_Error holds the insert's result from whichever branch ran.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Critical, General_Variables.M_MsgBox_Title)
            Exit Sub
        End If
        MsgBox("SuccessFully Saved For Delivery Start Message........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
    End Sub

    ''' <summary>
    ''' Deletes every row of FI_Pend_Events after a Yes/No question.
    ''' </summary>
    Private Sub Cmd_Mb_delete_Old_Pending_Email_Click(sender As Object, e As EventArgs) Handles Cmd_Mb_delete_Old_Pending_Email.Click
        ' DefaultButton2 makes No the default, so pressing Enter cancels; any result other than
        ' Yes leaves the method.
        Dim mYN As Int16 = MsgBox("Are you sure to delete all Pending Email if any.....?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, General_Variables.M_MsgBox_Title)
        If mYN <> MsgBoxResult.Yes Then
            Exit Sub
        End If


        X_Str = "delete from FI_Pend_Events"
        ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Critical, General_Variables.M_MsgBox_Title)
            Exit Sub
        End If
        MsgBox("Successfully deleted all pending email...!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
    End Sub

    ''' <summary>
    ''' Same delete-then-insert pattern as the delivery start message, but for code 4, and it stores
    ''' the same Name text as code 3. Only the insert's outcome is reported, because the insert's
    ''' ExecuteSQL reassigns X_Error.
    ''' </summary>
    Private Sub Cmd_MB_Std_Message_At_Driver_Allocation_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Std_Message_At_Driver_Allocation.Click
        X_Str = "delete from FI_SMS_PARAMETER where Code=4"
        ExecuteSQL(X_Str, X_Error)
        If Txt_Std_Message_DriverAllocation.Text.Trim <> "" Then
            X_Str = "insert into FI_SMS_PARAMETER("
            X_Str = X_Str & " Code"
            X_Str = X_Str & ",Name"
            X_Str = X_Str & ",Parameter"
            X_Str = X_Str & ",Std_Message"
            X_Str = X_Str & ") values ("
            X_Str = X_Str & " 4"
            X_Str = X_Str & ",'Message at Start Bill For Delivery'"
            X_Str = X_Str & ",'1'"
            X_Str = X_Str & ",'" & Txt_Std_Message_DriverAllocation.Text.Replace("'", "''") & "'"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
        Else

            X_Str = "insert into FI_SMS_PARAMETER("
            X_Str = X_Str & " Code"
            X_Str = X_Str & ",Name"
            X_Str = X_Str & ",Parameter"
            X_Str = X_Str & ",Std_Message"
            X_Str = X_Str & ") values ("
            X_Str = X_Str & " 4"
            X_Str = X_Str & ",'Message at Start Bill For Delivery'"
            X_Str = X_Str & ",'1'"
            X_Str = X_Str & ",' '"
            X_Str = X_Str & ")"
            ExecuteSQL(X_Str, X_Error)
        End If
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Critical, General_Variables.M_MsgBox_Title)
            Exit Sub
        End If
        MsgBox("SuccessFully Saved For Delivery Start Message........!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)
    End Sub

    ''' <summary>
    ''' Saves the four weighing scale columns for the current station, then reads them back into
    ''' General_Variables.M_FI_StationMaster, following the same pattern as the PLU save.
    ''' </summary>
    Private Sub Cmd_MB_Weighing_Scale_Parameters_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Weighing_Scale_Parameters.Click

        X_Str = "update FI_StationMaster set "
        X_Str = X_Str & " WS_Auto_Com_Port = '" & Cbo_WS_Auto_Com_Port.Text.Trim & "'"
        X_Str = X_Str & ",WS_Auto_Received_String = '" & Txt_WS_Auto_Received_String.Text.Trim.Replace("'", "''") & "'"
        X_Str = X_Str & ",WS_Auto_Com_String = '" & Txt_WS_Auto_Com_String.Text.Trim.Replace("'", "''") & "'"
        X_Str = X_Str & ",WS_Brand_Name = '" & Cbo_WS_Brand_Name.Text.Trim.Replace("'", "''") & "'"
        X_Str = X_Str & " WHERE StationID =" & M_FI_StationMaster.StationID
        Main.ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            Dim mmsg2 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, X_Error, "", True, 0, True)
            mmsg2.ShowDialog()
            mmsg2.Dispose()
            Exit Sub
        End If

        '' REFRESH GL DATA

        X_Str = "select WS_Auto_Com_Port,WS_Auto_Received_String,WS_Auto_Com_String,WS_Brand_Name  from FI_StationMaster where StationID = " & M_FI_StationMaster.StationID
        ' If this read fails or returns no row, the in-memory values stay as before and the
        ' success message is still shown.
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                General_Variables.M_FI_StationMaster.WS_Auto_Com_Port = X_Ds.Tables(0).Rows(0).Item("WS_Auto_Com_Port").ToString().Trim()
                General_Variables.M_FI_StationMaster.WS_Auto_Com_String = X_Ds.Tables(0).Rows(0).Item("WS_Auto_Com_String").ToString().Trim()
                General_Variables.M_FI_StationMaster.WS_Auto_Received_String = X_Ds.Tables(0).Rows(0).Item("WS_Auto_Received_String").ToString().Trim()
                General_Variables.M_FI_StationMaster.WS_Brand_Name = X_Ds.Tables(0).Rows(0).Item("WS_Brand_Name").ToString().Trim()

            End If
        End If
        Dim mm2 As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "SuccessFully Saved Weighing Scale  Settings........!", "", True, 0, True)
        mm2.ShowDialog()
        mm2.Dispose()

    End Sub

    ''' <summary>
    ''' Collects a mobile number and a test text through two on-screen keyboard prompts, then calls
    ''' M_PROC_SEND_SMS_FROM_MOBILE. A blank answer at either prompt ends the method without
    ''' sending.
    ''' </summary>
    Private Sub Cmd_Test_Click(sender As Object, e As EventArgs) Handles Cmd_Test.Click
        ' Both shared fields are cleared first, so a cancelled test leaves them blank instead of
        ' holding an earlier test's values.
        MM_Mobile_No = ""
        MM_Mobile_Message = ""

        Dim fmk1 As New Frm_Key_Board_INPUT("Please enter mobile no", "Please enter mobile no", Me, False, "")
        fmk1.ShowDialog()
        If fmk1.Txt_input.Text.Trim = "" Then
            fmk1.Dispose()
            Exit Sub
        End If

        ' Removes every space as well as trimming, so "12 34 56" becomes "123456".
        MM_Mobile_No = fmk1.Txt_input.Text.Trim.Replace(" ", "")
        fmk1.Dispose()
        Dim fmk2 As New Frm_Key_Board_INPUT("Please enter testing message", "Please enter testing message", Me, False, "")
        fmk2.ShowDialog()
        If fmk2.Txt_input.Text.Trim = "" Then
            fmk2.Dispose()
            Exit Sub
        End If

        MM_Mobile_Message = fmk2.Txt_input.Text.Trim

        fmk2.Dispose()

        ' The number and text go through MM_Mobile_No and MM_Mobile_Message, set just above; the
        ' call itself is given no number or message of its own.
        M_PROC_SEND_SMS_FROM_MOBILE(0, 0, "", 0, "")

        ' Shown whenever the call returns without throwing; no send result is checked.
        MsgBox("Message successFully Sent.......!", MsgBoxStyle.Information, General_Variables.M_MsgBox_Title)


    End Sub
End Class
