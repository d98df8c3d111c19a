''' <summary>
''' Shows a wait form whose count label rises by one on each Timer1 tick, which gives a running
''' tally of processing time. Activation turns the timer on, and deactivation stops it only when
''' X_Timer_Should_Be is False. The Yes and No handlers store 1 or 0 in X_Return_Value and then hide
''' the form instead of closing it. Button1 starts a MyThread worker whose Progress reports are
''' marshalled onto the UI thread and written into the button's caption.
''' </summary>
Public Class MsgBoxDormeFen_Processing
    ''' <summary>
    ''' In this class only Timer1_Tick changes the count, so it keeps growing across hides and
    ''' reactivations.
    ''' </summary>
    Public X_Time_Count As Int16 = 0
    Public X_Return_Value As Int16 = 0
    ''' <summary>
    ''' When True, Deactivate leaves Timer1 running, so the count keeps rising while another window
    ''' has focus.
    ''' </summary>
    Public X_Timer_Should_Be As Boolean = False

#Region "Declare Area"
    Const SW_NOACTIVATE As Integer = 4
    Private Declare Function ShowWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal wCmd As Integer) As Boolean
#End Region
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        lbl_Count.Text = ""
    End Sub
    Private Sub MsgBoxDormeFen_Processing_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If X_Timer_Should_Be = True Then
            Timer1.Enabled = True
        Else
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub MsgBoxDormeFen_Processing_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If X_Timer_Should_Be = False Then
            Timer1.Enabled = False
        End If
    End Sub

    Private Sub MsgBoxDormeFen_Processing_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub MsgBoxDormeFen_Processing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_Caption.Text = ""
        Application.DoEvents()
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' For example, after the third tick the label reads "Processing Time......  3".
        X_Time_Count = X_Time_Count + 1
        lbl_Count.Text = "Processing Time......  " & X_Time_Count.ToString.Trim
        ' Refresh repaints the label at once rather than waiting for the next paint message.
        lbl_Count.Refresh()
    End Sub
    Private Sub Cmd_MB_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        X_Return_Value = 1
        ' Hiding keeps the form and X_Return_Value alive, so they can still be read afterwards.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        X_Return_Value = 0
        Me.Hide()
    End Sub

    Private Sub lbl_Message_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_Message.Click

    End Sub

#Region "Button Test"
    Private m_Thread As MyThread

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_Thread = New MyThread()
        AddHandler m_Thread.Progress, AddressOf OnProgress
        AddHandler m_Thread.Done, AddressOf OnDone

        m_Thread.Start()
    End Sub

    Public Delegate Sub ProgressDelegate(ByVal Progress As Integer)

    Private Sub OnProgress(ByVal Progress As Integer)
        ' Progress may arrive from the worker thread, so Invoke re-runs this method synchronously
        ' on the UI thread before Button1 is touched.
        If Me.InvokeRequired Then
            Me.Invoke(New ProgressDelegate(AddressOf OnProgress), Progress)
            Return
        End If

        System.Windows.Forms.Application.DoEvents()
        Button1.Text = Progress.ToString
    End Sub

    Private Sub OnDone()
        m_Thread = Nothing
    End Sub

#End Region

    Private Sub MsgBoxDormeFen_Processing_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub
End Class
