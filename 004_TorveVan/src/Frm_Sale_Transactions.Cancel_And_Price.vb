' Closes the sale billing screen on cancel, and picks an item's unit price for the current sale
' mode. When MM_FI_RDC_CUST_LOGIN_Y_N is set, the cancel handler first requires an authorization
' code that passes the login check and user right 1. It then asks for confirmation only if
' Is_New_Invoice reports true for fg1; otherwise it closes directly. Get_Price first tries a
' database price for the mode link (Delivery and Dine-In only). It then falls back to the mode's
' own price column and finally to Sale_Price.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Security.AccessControl
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports C1.Win.C1List

Partial Public Class Frm_Sale_Transactions
    Inherits System.Windows.Forms.Form

    Private Sub Cmd_MB_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_MB_Cancel.Click
        Dim L_MSG As String = ""
        If MM_FI_RDC_CUST_LOGIN_Y_N = True Then
            Dim X_Authorize_Code As String = ""
            Dim X_Configration_Order_Level As Int16 = 0
            Dim X_Message As String = ""

            ' The code obtained here is validated as a user login; success also fills the shared
            ' M_User_ fields and stores it in M_Authorise_Code.
            M_Proc_Get_Authorize_Code(X_Authorize_Code, X_Configration_Order_Level, True, 1)
            If M_Proc_Login_User_Check(X_Authorize_Code, M_User_ID, M_User_First_Name, M_User_Job_Tile_Name, M_User_Rate_Display) = True Then
                M_Authorise_Code = X_Authorize_Code
                ' On a failed right check, X_Message from the check is shown and the screen stays
                ' open.
                If M_Proc_Login_User_Right_Check(M_User_ID, 1, X_Message) = False Then

                    With New MsgBoxThinkSoft(M_MsgBox_Title, X_Message, "", True, 0, True)
                        .ShowDialog()
                        .Dispose()
                    End With
                    Exit Sub
                End If

            Else

                With New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Code not availabel in System.....!", "", True, 0, True)
                    .ShowDialog()
                    .Dispose()
                End With
                Exit Sub
            End If
        End If
        ' Runs before any confirmation, so it happens even when the user later answers No.
        KeepMemoryGirdSize()
        Try

            ' The dialog object is created for both branches but shown only when Is_New_Invoice is
            ' true; the other branch closes without asking.
            With New MsgBoxThinkSoft(M_MsgBox_Title, "Are You Sure to Close Billing Screen WITHOUT SAVING .......?", "YesNo", True, 0, True)
                If Is_New_Invoice(fg1) = True Then
                    .ShowDialog()
                    If .X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                        Dim L_RR As Long = 0
                        ' Answering Yes is not enough: action right 1060 must also pass, otherwise
                        ' the form stays open.
                        If M_Proc_Check_Actions_Rights(1060, True, L_RR) = False Then
                            .Dispose()
                            Exit Sub
                        End If
                        ' The items are logged through Insert_FI_DELETED_ITEM_BF_SAVE before the
                        ' form is disposed, with reason "Cancel" and -1.
                        Insert_FI_DELETED_ITEM_BF_SAVE("Cancel", -1)
                        If M_Mode_Type = Mode_Type.Counter Then
                            ' The counter logout flag is set only when the station has zero
                            ' counters configured.
                            If M_FI_StationMaster.Numbers_Of_Counter = 0 Then
                                M_Counter_Logut = True
                            End If
                        End If
                        .Dispose()
                        ' Restores the station's two welcome lines on the pole display; L_MSG
                        ' receives any message from that call but is not read afterwards.
                        Call M_Pole_Display_Write_Message(M_FI_StationMaster.PoleDisplayWelcomeMessage1.Trim, M_FI_StationMaster.PoleDisplayWelcomeMessage2.Trim, L_MSG)
                        Me.Dispose()
                    End If
                Else
                    If M_Mode_Type = Mode_Type.Counter Then
                        If M_FI_StationMaster.Numbers_Of_Counter = 0 Then
                            M_Counter_Logut = True
                        End If
                    End If
                    ' Drive-through gets a second prompt; answering No leaves
                    ' M_DriveThrough_Logout unset, but the form is still disposed below.
                    If M_Mode_Type = Mode_Type.Drive_Through Then
                        With New MsgBoxThinkSoft(M_MsgBox_Title, "Are You Sure to LogOff From Drive Through .......?", "YesNo", True, 0, True)
                            .ShowDialog()
                            If .X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                                M_DriveThrough_Logout = True
                            End If
                            .Dispose()
                        End With
                    End If
                    Call M_Pole_Display_Write_Message(M_FI_StationMaster.PoleDisplayWelcomeMessage1.Trim, M_FI_StationMaster.PoleDisplayWelcomeMessage2.Trim, L_MSG)
                    Me.Dispose()
                End If
                .Dispose()
            End With
        Catch ex As Exception
            With New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
                .ShowDialog()
                .Dispose()
            End With

        End Try
    End Sub


    ''' <summary>
    ''' Returns the unit price for the item row X_Data. Any path that reaches the end, including an
    ''' unknown mode or a caught exception, returns the Double default of 0.
    ''' </summary>
    Private Function Get_Price(ByVal X_Data As DataRow) As Double


        Try
            ' The linked price is tried only when a mode link is selected and the mode is Delivery
            ' or Dine-In.
            If M_Mode_Code_Link > 0 And (M_Mode_Type = Mode_Type.Delivery Or M_Mode_Type = Mode_Type.Dine_IN) Then


                Dim X_Sql_Statement As String = ""
                Dim X_Msg As String = ""
                Dim Data_Set As New DataSet
                Dim X_Mode_Link_Price As Double = 0.0

                ' ItemID passes through Val then CLng, so "12.7" becomes 13 and a blank value
                ' becomes 0.
                X_Sql_Statement = "select Mode_Link_Sale_Price from  MODE_Code_Link_fi_itmmast" & _
             " where Mode_Code=" & M_Mode_Type & " and Mode_Code_Link =" & M_Mode_Code_Link & " and ItemId =" & CLng(Val(X_Data.Item("ItemID").ToString.Trim))

                Data_Set = GetDataSet(X_Sql_Statement, X_Msg, "", True)
                ' No row or a null price leaves X_Mode_Link_Price at 0, which falls through to the
                ' column prices.
                If Data_Set.Tables(0).Rows.Count > 0 Then

                    If (Not IsDBNull(Data_Set.Tables(0).Rows(0).Item(0))) Then
                        X_Mode_Link_Price = Val(Data_Set.Tables(0).Rows(0).Item(0).ToString.Trim)
                    End If
                End If
                Data_Set.Dispose()

                ' Only a positive linked price wins; a zero or negative price uses the mode column
                ' instead.
                If X_Mode_Link_Price > 0 Then
                    Return X_Mode_Link_Price

                End If
            End If


            ' Each mode uses its own column when Val gives more than 0, else Sale_Price. For
            ' example, a blank Dine_IN_Price gives Val("") = 0, so a Sale_Price of "25.5" returns
            ' 25.5.
            If M_Mode_Type = Mode_Type.Dine_IN Then
                If Val(X_Data.Item("Dine_IN_Price").ToString.Trim) > 0 Then
                    Return Val(X_Data.Item("Dine_IN_Price").ToString.Trim)
                End If
                Return Val(X_Data.Item("Sale_Price").ToString.Trim)
            End If
            If M_Mode_Type = Mode_Type.Counter Then
                If Val(X_Data.Item("Counter_Price").ToString.Trim) > 0 Then
                    Return Val(X_Data.Item("Counter_Price").ToString.Trim)
                End If
                Return Val(X_Data.Item("Sale_Price").ToString.Trim)
            End If

            If M_Mode_Type = Mode_Type.Delivery Then
                If Val(X_Data.Item("Delivery_Price").ToString.Trim) > 0 Then
                    Return Val(X_Data.Item("Delivery_Price").ToString.Trim)
                End If
                Return Val(X_Data.Item("Sale_Price").ToString.Trim)
            End If

            If M_Mode_Type = Mode_Type.Corporate Then
                If Val(X_Data.Item("Corporate_Price").ToString.Trim) > 0 Then
                    Return Val(X_Data.Item("Corporate_Price").ToString.Trim)
                End If
                Return Val(X_Data.Item("Sale_Price").ToString.Trim)
            End If


            If M_Mode_Type = Mode_Type.Drive_Through Then
                If Val(X_Data.Item("Drive_Through_Price").ToString.Trim) > 0 Then
                    Return Val(X_Data.Item("Drive_Through_Price").ToString.Trim)
                End If
                Return Val(X_Data.Item("Sale_Price").ToString.Trim)
            End If

            ' Staff has no Sale_Price fallback, so a blank Staff_Price returns 0.
            If M_Mode_Type = Mode_Type.Staff Then
                Return Val(X_Data.Item("Staff_Price").ToString.Trim)
            End If

            ' Reached only for a mode not handled above.
            MsgBox("Mode Error", MsgBoxStyle.Exclamation, M_MsgBox_Title)

        Catch ex As Exception
            With New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
                .ShowDialog()
                .Dispose()
            End With

        End Try


    End Function


End Class
