''' <summary>
''' Enrols one finger through the scanner engine. On success the template is left in
''' strEnrolledTemplate and the form closes; the caller saves it. Exit leaves it "".
''' </summary>
Public Class frmEnrollCustomerFP
    Private Const strMsgTitle As String = "Employee / Staff Fingerprint Enrollment"

    Public strEnrolledTemplate As String = ""
    ''' <summary>
    ''' -1 means the engine was never started. The engine is ended on close only when this is 0.
    ''' </summary>
    Private intInitEngStatus As Integer = -1

    Private Sub frmEnrollCustomerFP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = strMsgTitle
        If Connect_FPDevice() Then
            AxZKFPEngX1.BeginEnroll()
            lsbStatus.Items.Add("Press the same finger " & AxZKFPEngX1.EnrollCount & " times...")
        End If
    End Sub
    Private Sub frmEnrollCustomerFP_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If intInitEngStatus = 0 Then
            AxZKFPEngX1.EndEngine()
        End If
    End Sub
    Private Function Connect_FPDevice() As Boolean
        lsbStatus.Items.Clear()
        intInitEngStatus = AxZKFPEngX1.InitEngine()
        lsbStatus.Items.Add("Scanner Engine Version : " + AxZKFPEngX1.FPEngineVersion.ToString)
        Select Case intInitEngStatus
            Case 0
                lsbStatus.Items.Add("Initialization has succeeded")
                lsbStatus.Items.Add("Serial No. : " + AxZKFPEngX1.SensorSN.ToString)
            Case 1
                lsbStatus.Items.Add("Cannot load the fingerprint driver...")
            Case 2
                lsbStatus.Items.Add("Fingerprint scanner has not been connected...")
            Case Else
                lsbStatus.Items.Add("other error")
        End Select
        If intInitEngStatus <> 0 Then
            AxZKFPEngX1.EndEngine()
            MessageBox.Show("Cannot connect with FP Device.", strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        '' Here we set scanner index as '0'
        AxZKFPEngX1.SensorIndex = 0
        AxZKFPEngX1.EnrollCount = 3
        Return True
    End Function
    Private Sub AxZKFPEngX1_OnEnroll(ByVal sender As System.Object, ByVal e As AxZKFPEngXControl.IZKFPEngXEvents_OnEnrollEvent) Handles AxZKFPEngX1.OnEnroll
        If e.actionResult Then
            strEnrolledTemplate = AxZKFPEngX1.GetTemplateAsString
            Me.Close()
        Else
            lsbStatus.Items.Add("Enrollment failed, press the same finger again...")
            AxZKFPEngX1.BeginEnroll()
        End If
    End Sub
    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
End Class
