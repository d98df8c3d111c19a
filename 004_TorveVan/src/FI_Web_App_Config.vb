''' <summary>
''' Lists the registered web stations from Device_Reg_Mst in a grid the user cannot edit, and lets
''' them set a bill printer and a Yes/No KOT monitor print flag for the selected station. On load,
''' the Yes/No combo is filled and LoadData binds the grid and the printer list. Clicking a row, or
''' moving to it by key, copies that row's current values into the two combos. Cmd_Process asks for
''' confirmation, updates the row matching the selected UniqueID, and then calls LoadData again.
''' </summary>
Public Class FI_Web_App_Config
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Resize_Form(Me)
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub LoadData()
        Dim M_SQLQuery As String = ""
        Dim M_Error As String = ""

        Dim MS As New DataSet
        M_SQLQuery = "select * from Device_Reg_Mst order by UniqueID"
        ' Failures come back through M_Error, so the grid is rebound only when it stays empty.
        MS = GetDataSet(M_SQLQuery, M_Error, "", True)
        If M_Error.Trim = "" Then
            fg1.DataSource = MS.Tables(0)

        Else
            MsgBox(M_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End If
        ' This runs even after a failed query, and every column is then locked, so changes can
        ' only be made through the combos.
        M_Proc_Fg_Beautification(fg1, True)
        Dim k As Int16

        For k = 0 To fg1.Cols.Count - 1
            fg1.Cols(k).AllowEditing = False
        Next

        M_Proc_Fill_Combo_Box("PRINTERS", Cbo_Bill_Printer, 2, Nothing)

        ' "NA" is added after the printer list is filled, so it is offered as an extra choice.
        Cbo_Bill_Printer.Items.Add("NA")
        Cbo_Bill_Printer.Font = New Font("Arial", 16, FontStyle.Bold)
        Cbo_KOT_Monitor_Print_Req.Font = New Font("Arial", 16, FontStyle.Bold)
    End Sub

    Private Sub FI_Web_App_Config_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cbo_KOT_Monitor_Print_Req.Items.Add("Yes")
        Cbo_KOT_Monitor_Print_Req.Items.Add("No")
        Cbo_KOT_Monitor_Print_Req.Text = "No"
        LoadData()
    End Sub

    Private Sub Cmd_Process_Click(sender As Object, e As EventArgs) Handles Cmd_Process.Click
        Dim strSQLQuery As String = ""
        Dim M_Error As String = ""
        Dim X_UniqueID As String
        ' If the cursor is still on a fixed header row, there is no station to update.
        If fg1.Row < fg1.Rows.Fixed Then Exit Sub
        ' The UniqueID is read from column 1 by position, while the row handlers look up columns
        ' by name.
        X_UniqueID = fg1(fg1.Row, 1).ToString.Trim
        Dim msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Are you sure to Update Printer : " & Cbo_Bill_Printer.Text.Trim & " at Web Station : " & X_UniqueID.Trim & " .......?", "YesNo", False, 0, True)
        msg.ShowDialog()
        ' Only a return value of 1 runs the update.
        Dim M_Action As Int16 = msg.X_Return_Value
        If M_Action = 1 Then
            ' Single quotes are doubled so that each value stays inside its SQL string literal.
            strSQLQuery = "update Device_Reg_Mst set Bill_Printer_Name='" & Cbo_Bill_Printer.Text.Trim.Replace("'", "''") & "' "
            strSQLQuery = strSQLQuery & ",KOT_Monitor_Print_Req='" & Cbo_KOT_Monitor_Print_Req.Text.Trim.Replace("'", "''") & "'"
            strSQLQuery = strSQLQuery & " where UniqueID='" & X_UniqueID.Trim.Replace("'", "''") & "'"
            ExecuteSQL(strSQLQuery, M_Error)
            If M_Error.Trim <> "" Then
                MsgBox(M_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                MsgBox("Save..........!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            End If
        End If
        ' The grid reloads whether or not the update was confirmed.
        LoadData()
    End Sub

    Private Sub fg1_Click(sender As Object, e As EventArgs) Handles fg1.Click
        ' Any error, such as a missing column, is skipped, and the combo keeps its previous text.
        On Error Resume Next
        Cbo_Bill_Printer.Text = fg1(fg1.Row, fg1.Cols.IndexOf("Bill_Printer_Name")).ToString.Trim
        Cbo_KOT_Monitor_Print_Req.Text = fg1(fg1.Row, fg1.Cols.IndexOf("KOT_Monitor_Print_Req")).ToString.Trim
    End Sub

    Private Sub fg1_KeyUp(sender As Object, e As KeyEventArgs) Handles fg1.KeyUp
        ' This repeats the click logic so that moving between rows with the keyboard also
        ' refreshes the combos.
        On Error Resume Next
        Cbo_Bill_Printer.Text = fg1(fg1.Row, fg1.Cols.IndexOf("Bill_Printer_Name")).ToString.Trim
        Cbo_KOT_Monitor_Print_Req.Text = fg1(fg1.Row, fg1.Cols.IndexOf("KOT_Monitor_Print_Req")).ToString.Trim
    End Sub
End Class
