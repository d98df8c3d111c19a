Imports System.IO.Ports
Imports System.Text.RegularExpressions
''' <summary>
''' Reads the weight a serial weighing scale sends on its own (continuous output) from the port the
''' station's settings name, and keeps the last one in M_Pass_Weighing_Scale_Weight for the sale
''' screens. The port settings are WS_Auto_Com_String (baud,parity,data bits,stop bits, e.g.
''' 9600,N,8,1; 9600,N,8,1 when blank); WS_Auto_Received_String is the text that comes before the
''' weight in each line the scale sends (blank: the first number of the line). While the port cannot
''' be opened the form tries again every 5 seconds, so it runs until the scale answers.
''' </summary>
Public Class Frm_Weighing_Scale_Communication
    Dim XX_Port As New SerialPort
    Dim XX_Received As String = ""

    Public Sub New(ByVal X_Brand_Name As String, ByVal X_Com_Port As String)
        InitializeComponent()
        XX_Port.PortName = X_Com_Port
        Set_Port_Settings(XX_Port, M_FI_StationMaster.WS_Auto_Com_String)
        Lbl_Scale.Text = X_Brand_Name & " at " & X_Com_Port
    End Sub

    ''' <summary>
    ''' Applies a "baud,parity,data bits,stop bits" setting (parity N, E, O, M or S; stop bits 1 or
    ''' 2), as the pole display setting is written. A blank or shorter setting keeps 9600,N,8,1.
    ''' </summary>
    Friend Shared Sub Set_Port_Settings(ByVal X_Port As SerialPort, ByVal X_Settings As String)
        Dim X_Setting() As String = (X_Settings & "").Split(","c)
        If X_Setting.Length < 4 Then Exit Sub
        X_Port.BaudRate = CInt(Val(X_Setting(0)))
        Select Case X_Setting(1).Trim.ToUpper
            Case "E" : X_Port.Parity = Parity.Even
            Case "O" : X_Port.Parity = Parity.Odd
            Case "M" : X_Port.Parity = Parity.Mark
            Case "S" : X_Port.Parity = Parity.Space
            Case Else : X_Port.Parity = Parity.None
        End Select
        X_Port.DataBits = CInt(Val(X_Setting(2)))
        X_Port.StopBits = IIf(X_Setting(3).Trim = "2", StopBits.Two, StopBits.One)
    End Sub

    ''' <summary>
    ''' The weight in one line the scale sent: the first number after X_Marker (or in the line when
    ''' X_Marker is blank), as "0.000"; "" when the line carries none.
    ''' </summary>
    Friend Shared Function Weight_From_Line(ByVal X_Line As String, ByVal X_Marker As String) As String
        Dim X_At As Integer = 0
        If X_Marker.Trim <> "" Then
            X_At = X_Line.IndexOf(X_Marker.Trim, StringComparison.OrdinalIgnoreCase)
            If X_At < 0 Then Return ""
            X_At = X_At + X_Marker.Trim.Length
        End If
        Dim X_Match As Match = Regex.Match(X_Line.Substring(X_At), "[-+]?\d+(\.\d+)?")
        If Not X_Match.Success Then Return ""
        Return Format(Val(X_Match.Value.Replace("+", "")), "0.000")
    End Function

    Private Sub Frm_Weighing_Scale_Communication_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler XX_Port.DataReceived, AddressOf Port_DataReceived
        Open_Port()
        Timer_Connect.Start()
    End Sub

    Private Sub Open_Port()
        If XX_Port.IsOpen Then Exit Sub
        Try
            XX_Port.Open()
            Lbl_Status.Text = "Waiting for the scale......"
        Catch ex As Exception
            Lbl_Status.Text = "Not connected : " & ex.Message
        End Try
    End Sub

    Private Sub Timer_Connect_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Connect.Tick
        Open_Port()
    End Sub

    ''' <summary>
    ''' Runs on the port's thread: the lines are cut at CR or LF, and the screen is updated on the
    ''' form's own thread.
    ''' </summary>
    Private Sub Port_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        XX_Received = XX_Received & XX_Port.ReadExisting()
        Dim X_Lines() As String = XX_Received.Split(New Char() {ChrW(13), ChrW(10)})
        XX_Received = X_Lines(X_Lines.Length - 1)
        For I As Integer = 0 To X_Lines.Length - 2
            Dim X_Weight As String = Weight_From_Line(X_Lines(I), M_FI_StationMaster.WS_Auto_Received_String & "")
            If X_Weight <> "" Then
                M_Pass_Weighing_Scale_Weight = X_Weight
                M_Weighing_Scale_Communication = True
                BeginInvoke(New MethodInvoker(Sub()
                                                  Lbl_Weight.Text = X_Weight
                                                  Lbl_Status.Text = "Connected"
                                              End Sub))
            End If
        Next
    End Sub

    Private Sub Cmd_MB_Hide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Hide.Click
        Me.Hide()
    End Sub

    Private Sub Frm_Weighing_Scale_Communication_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer_Connect.Stop()
        If XX_Port.IsOpen Then XX_Port.Close()
    End Sub

End Class
