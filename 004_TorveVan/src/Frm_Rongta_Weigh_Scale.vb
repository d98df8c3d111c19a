Imports System.IO.Ports
''' <summary>
''' The RONGTA weighing scale on a serial port: shows the net weight the scale sends and keeps it in
''' M_Pass_Weighing_Scale_Weight for the sale screens. Opened with a port and baud rate (the main
''' screen does so at start), it reads from the start, tries the port again every 5 seconds until it
''' opens, and only hides when closed, so the weight keeps coming; opened without, it is the test
''' screen of the station's scale port, opened with Open. Captions come from the scale screen's
''' resources (ResourceCulture, English or Chinese by the culture).
''' </summary>
Public Class Frm_Rongta_Weigh_Scale
    Dim XX_Port As New SerialPort
    Dim XX_Received As String = ""
    Dim XX_Background As Boolean

    Public Sub New()
        InitializeComponent()
        Fill_Lists(M_FI_StationMaster.WS_Auto_Com_Port & "", 19200)
    End Sub

    Public Sub New(ByVal X_Com_Port As String, ByVal X_Baud_Rate As Integer)
        InitializeComponent()
        Fill_Lists(X_Com_Port, X_Baud_Rate)
        XX_Background = True
    End Sub

    Private Sub Fill_Lists(ByVal X_Com_Port As String, ByVal X_Baud_Rate As Integer)
        Cbo_Com_Port.Items.AddRange(SerialPort.GetPortNames())
        If X_Com_Port.Trim <> "" AndAlso X_Com_Port.Trim <> "NA" AndAlso Not Cbo_Com_Port.Items.Contains(X_Com_Port.Trim) Then Cbo_Com_Port.Items.Add(X_Com_Port.Trim)
        Cbo_Com_Port.Text = X_Com_Port.Trim
        Cbo_Baud_Rate.Items.AddRange(New String() {"9600", "19200", "38400", "57600", "115200"})
        Cbo_Baud_Rate.Text = X_Baud_Rate.ToString
    End Sub

    Private Sub Frm_Rongta_Weigh_Scale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The captions' language follows the culture; the program's own culture is put back.
        Dim X_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim X_UI_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        TorveVan.ResourceCulture.SetCurrentCulture(X_UI_Culture.Name)
        Threading.Thread.CurrentThread.CurrentCulture = X_Culture
        Threading.Thread.CurrentThread.CurrentUICulture = X_UI_Culture
        Lbl_Com.Text = TorveVan.ResourceCulture.GetString("com")
        Lbl_BaundRate.Text = TorveVan.ResourceCulture.GetString("BaundRate")
        Cmd_Open_Com.Text = TorveVan.ResourceCulture.GetString("OpenCOM")
        Cmd_Close_Com.Text = TorveVan.ResourceCulture.GetString("CloseCom")
        Lbl_Netweight.Text = TorveVan.ResourceCulture.GetString("Netweight")
        Cmd_Reset_Weight.Text = TorveVan.ResourceCulture.GetString("ResetWeigt")
        Chk_Show_Log.Text = TorveVan.ResourceCulture.GetString("Showlog")
        AddHandler XX_Port.DataReceived, AddressOf Port_DataReceived
        If XX_Background Then
            Open_Port()
            Timer_Connect.Start()
        End If
    End Sub

    Private Sub Open_Port()
        If XX_Port.IsOpen Then Exit Sub
        Try
            XX_Port.PortName = Cbo_Com_Port.Text
            XX_Port.BaudRate = CInt(Val(Cbo_Baud_Rate.Text))
            XX_Port.Open()
            Lbl_Status.Text = "Waiting for the scale......"
        Catch ex As Exception
            Lbl_Status.Text = ex.Message
        End Try
    End Sub

    Private Sub Timer_Connect_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Connect.Tick
        Open_Port()
    End Sub

    Private Sub Cmd_Open_Com_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Open_Com.Click
        Open_Port()
    End Sub

    Private Sub Cmd_Close_Com_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Close_Com.Click
        Timer_Connect.Stop()
        If XX_Port.IsOpen Then XX_Port.Close()
        Lbl_Status.Text = ""
    End Sub

    ''' <summary>
    ''' Runs on the port's thread: each line the scale ends with CR or LF carries the net weight
    ''' (its first number); the screen is updated on the form's own thread.
    ''' </summary>
    Private Sub Port_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        XX_Received = XX_Received & XX_Port.ReadExisting()
        Dim X_Lines() As String = XX_Received.Split(New Char() {ChrW(13), ChrW(10)})
        XX_Received = X_Lines(X_Lines.Length - 1)
        For I As Integer = 0 To X_Lines.Length - 2
            Dim X_Line As String = X_Lines(I)
            Dim X_Weight As String = Frm_Weighing_Scale_Communication.Weight_From_Line(X_Line, "")
            If X_Weight <> "" Then M_Pass_Weighing_Scale_Weight = X_Weight
            BeginInvoke(New MethodInvoker(Sub()
                                              If Chk_Show_Log.Checked And X_Line <> "" Then Txt_Log.AppendText(X_Line & vbCrLf)
                                              If X_Weight <> "" Then
                                                  Lbl_Weight.Text = X_Weight
                                                  Lbl_Status.Text = "Connected"
                                              End If
                                          End Sub))
        Next
    End Sub

    Private Sub Cmd_Reset_Weight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Reset_Weight.Click
        M_Pass_Weighing_Scale_Weight = "0.000"
        Lbl_Weight.Text = "0.000"
        Txt_Log.Clear()
        Lbl_Status.Text = TorveVan.ResourceCulture.GetString("Clearhint")
    End Sub

    Private Sub Frm_Rongta_Weigh_Scale_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If XX_Background And e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
            Exit Sub
        End If
        Timer_Connect.Stop()
        If XX_Port.IsOpen Then XX_Port.Close()
    End Sub

End Class
