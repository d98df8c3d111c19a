' Lets an operator send a request to a server over a socket and inspect both sides of the
' exchange. On load, a saved database path is put into txT_DB. Cmd_Fill binds the action list. The
' process, test and ping buttons pass a request string to X_Get_Data_From_Server, which builds the
' package, calls GetDataFromSocket_NEW and shows what went and came back. The timer adds seconds
' to the shared gSocketWaitSeconds, which the status label reports afterwards.
Imports PrisaTro
Public Class Frm_Client

    Private Sub Frm_Client_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' GetSetting returns the empty default when nothing is stored, so the box then keeps its
        ' designer text.
        Dim PathDB As String = GetSetting(My.Application.Info.ProductName, "mydbpath", "mydbpath", "")
        If (PathDB.Trim <> "") Then
            txT_DB.Text = PathDB.Trim
        End If
        ' gSocketWaitSeconds only advances while this timer is enabled, and it starts off here.
        tmrSocketMonitor.Enabled = False
    End Sub

    Private Sub txT_DB_TextChanged(sender As Object, e As EventArgs) Handles txT_DB.TextChanged

    End Sub

    Private Sub Cmd_Fill_Click(sender As Object, e As EventArgs) Handles Cmd_Fill.Click
        Dim DT As New DataTable
        Dim DC As DataColumn
        DC = New DataColumn("Request", GetType(System.String))
        DT.Columns.Add(DC)
        DC = New DataColumn("Command_Note", GetType(System.String))
        DT.Columns.Add(DC)
        Dim DR As DataRow = DT.NewRow
        DR("Request") = "RQ_FI_KOT_PRINT"
        DR("Command_Note") = "KOT PRINT"
        DT.Rows.Add(DR)
        ' SelectedValue then yields the Request code RQ_FI_KOT_PRINT, while the list shows KOT
        ' PRINT.
        Cbo_Actions.DataSource = DT
        Cbo_Actions.ValueMember = DT.Columns(0).ColumnName
        Cbo_Actions.DisplayMember = DT.Columns(1).ColumnName
    End Sub

    Private Sub Cmd_Process_Button_Click(sender As Object, e As EventArgs) Handles Cmd_Process_Button.Click
        ' A blank combo text stops here, before any package is built.
        If Cbo_Actions.Text.Trim = "" Then
            MsgBox("Please select action..........!")
            Exit Sub
        End If
        X_Get_Data_From_Server(Cbo_Actions.SelectedValue.ToString.Trim)
    End Sub

    Private Sub MbGlassButton_Click(sender As Object, e As EventArgs)
        Cmd_Process_Button_Click(Me, Nothing)
    End Sub

    Private Sub tmrSocketMonitor_Tick(sender As Object, e As EventArgs) Handles tmrSocketMonitor.Tick
        gSocketWaitSeconds = gSocketWaitSeconds + 1
    End Sub

    Private Sub MbGlassButton1_Click(sender As Object, e As EventArgs)
        X_Get_Data_From_Server("#PING#")
    End Sub


    Private Sub CMD_TEST_Click(sender As Object, e As EventArgs) Handles CMD_TEST.Click
        Cmd_Process_Button_Click(Me, Nothing)
    End Sub

    Private Sub CMD_PING_Click(sender As Object, e As EventArgs) Handles CMD_PING.Click
        X_Get_Data_From_Server("#PING#")
    End Sub

    ''' <summary>
    ''' Sends X_Request with this station's details to the Server station and shows the package that
    ''' went and the reply (or the error) that came back.
    ''' </summary>
    Private Sub X_Get_Data_From_Server(ByVal X_Request As String)
        Dim X_Package As DataSet = GetTabInformation()
        Txt_Client_Message_Display.Text = X_Request & vbCrLf & X_Package.GetXml
        Txt_Server_Message_Display.Text = ""
        lblDownload.Text = "Waiting for server..."
        ' Lets the cleared boxes and the waiting label repaint before the socket call runs on this
        ' thread.
        Application.DoEvents()
        Try
            Dim X_Reply As String = GetDataFromSocket_NEW(X_Request, X_Package, Nothing, gSocketTimeOutInSeconds, 4, "", X_Request, Me)
            ' The start and end markers are removed so that only the message body is shown.
            Txt_Server_Message_Display.Text = X_Reply.Replace(gSocketStart, "").Replace(gSocketEnd, "")
            ' For example, a reply with the counter at 3 reads "Reply after 3 seconds".
            lblDownload.Text = If(X_Reply = "", "No reply", "Reply") & " after " & gSocketWaitSeconds & " seconds"
        Catch ex As Exception
            Txt_Server_Message_Display.Text = ex.Message
            lblDownload.Text = "Not connected"
        End Try
    End Sub
End Class
