' Lists every station record in a read-only grid and lets the user delete the selected station.
' Load_StartUp queries the station table ordered by name and binds the first result table to fg1.
' The delete button reads the selected row's ID, name and computer name. It refuses while that
' station still has a cashier log with no out time, asks for confirmation, deletes the row, then
' reopens the connection and calls Load_StartUp again to refresh the grid. X_Str, X_Error and X_DS
' are shared by both paths, so X_DS holds the check query's result until the reload replaces it.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D


Public Class Frm_FI_StationMaster_LIST

    ''' <summary>
    ''' Form-level fields reused by every query on this form; X_Error is read after each database
    ''' call, and any non-blank text is treated as failure.
    ''' </summary>
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_DS As New DataSet
    Private Sub Frm_FI_StationMaster_LIST_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Load_StartUp()
        Call Resize_Form(Me)
    End Sub

    Private Sub Load_StartUp()
        X_Str = "select StationID,StationName,ComputerName,ReceiptPrinterType,ReceiptPrinterName,PoleDisplayCommPort,PoleDisplayWelcomeMessage1,PoleDisplayWelcomeMessage2,BillPrinterName,Counter_PrintCopy,Delivery_PrintCopy,Counter_PrintCopy_RECEIPT,Delivery_PrintCopy_RECEIPT,Dine_IN_PrintCopy_RECEIPT,StationType,KOT_DISPLAY_REQUIRED,KOT_DISPLAY_REQUIRED_AT,KOT_FOOD_ACCEPTANCE_REQUIRED from FI_StationMaster order by StationName"
        X_DS = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            Dim msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, MsgBoxThinkSoft.Icons_MsgBox.Information, True)
            msg.ShowDialog() : msg.Dispose()
            ' On failure the grid is left unbound or keeps its earlier data, and no formatting is
            ' applied.
            Exit Sub
        End If
        fg1.DataSource = X_DS.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        ' Grid is view-only; deletion goes only through the button handler below.
        fg1.AllowEditing = False
        fg1.Font = New Font("Arial", 12, FontStyle.Bold)

    End Sub


    Private Sub Cmd_MB_Void_Bill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Void_Bill.Click
        Dim X_Col_Index As Int32 = fg1.Cols.IndexOf("StationID")
        Dim X_Col_StationName_Index As Int32 = fg1.Cols.IndexOf("StationName")
        Dim X_Col_Computer_Name_Index As Int32 = fg1.Cols.IndexOf("ComputerName")
        ' A current row below the fixed header rows means no data row is selected, so nothing is
        ' deleted.
        If fg1.Row < fg1.Rows.Fixed Then Exit Sub
        Dim X_StationID As Integer = fg1.Item(fg1.Row, X_Col_Index)
        Dim X_StationName As String = fg1.Item(fg1.Row, X_Col_StationName_Index)
        Dim X_Computer_Name As String = fg1.Item(fg1.Row, X_Col_Computer_Name_Index)
        X_Str = "select Record_ID from  FI_Cashier_IN_OUT_Log where StationID=" & X_StationID & " and Cashier_OUT_Datetime is null"
        X_DS = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            Dim msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, MsgBoxThinkSoft.Icons_MsgBox.Information, True)
            msg.ShowDialog() : msg.Dispose() : msg = Nothing : Exit Sub
        End If
        ' Any open cashier session for this station blocks deletion, so a station in use cannot be
        ' removed.
        If X_DS.Tables(0).Rows.Count > 0 Then
            Dim msg As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Do Cashier OUT First.........", "", True, MsgBoxThinkSoft.Icons_MsgBox.Information, True)
            msg.ShowDialog() : msg.Dispose() : msg = Nothing : Exit Sub
        End If
        Dim msg1 As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to delete " & "Station" & " : " & X_StationName & vbCrLf & "Computer" & " : " & X_Computer_Name & " " & ".......?", "YesNo", True, MsgBoxThinkSoft.Icons_MsgBox.Information, True)
        msg1.ShowDialog()
        ' Any answer other than Yes, including closing the dialog, cancels the delete.
        If msg1.X_Return_Value <> MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then msg1.Dispose() : Exit Sub
        msg1.Dispose() : msg1 = Nothing  '<--- Dispose Msg
        X_Str = "delete from FI_StationMaster where StationID=" & X_StationID
        Call ExecuteSQL(X_Str, X_Error)
        If X_Error.Trim <> "" Then
            Dim msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, MsgBoxThinkSoft.Icons_MsgBox.Information, True)
            msg.ShowDialog() : msg.Dispose() : msg = Nothing : Exit Sub
        End If
        Dim Msg_SuccessFully As New MsgBoxThinkSoft(M_MsgBox_Title, "SuccessFully Deleted", "", True, MsgBoxThinkSoft.Icons_MsgBox.Information, True)
        Msg_SuccessFully.ShowDialog() : Msg_SuccessFully.Dispose() : Msg_SuccessFully = Nothing
        ' After a successful delete, the connection is reopened before the list is re-queried, so
        ' the grid no longer shows the deleted station.
        Call M_Proc_Open_Connection_Gloablly()
        Call Load_StartUp()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub
End Class
