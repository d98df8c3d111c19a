''' <summary>
''' A message dialog with an optional countdown: the constructor sets the title, message, which
''' buttons show and whether the timer runs, and each timer tick lowers the count and shows it until
''' it reaches zero. At zero it closes through the OK handler with DialogResult OK. Yes and No only
''' store a Buttons_MsgBox value in X_Return_Value and hide the form, so the caller of a YesNo box
''' reads that field rather than DialogResult.
''' </summary>
Public Class MsgBoxThinkSoft
    Dim X_Time_Count As Short = 15
    ''' <summary>
    ''' Starts at 0, which equals BUTTON_NO, so a YesNo box that counts down to zero without a click
    ''' reads as No.
    ''' </summary>
    Public X_Return_Value As Short = 0
    Public Enum Buttons_MsgBox
        BUTTON_NO = 0
        BUTTON_YES = 1
    End Enum
    Public Enum Icons_MsgBox
        Information = 0
    End Enum
    Public Enum Enum_MsgBox_BackColor
        Green = 0
    End Enum
    Public Sub New(ByVal X_Title As String, ByVal X_Message As String, ByVal X_Type_OF_Box As String, Optional X_Timer As Boolean = True, Optional ByVal XX_Time_Count As Int32 = 0, Optional ByVal CmdOK_Visible As Boolean = True)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If XX_Time_Count > 0 Then X_Time_Count = CShort(XX_Time_Count)


        Me.Text = X_Title.Trim
        lbl_Message.Text = X_Message.Trim
        ' Only the exact, case-sensitive string "YesNo" gives Yes and No buttons; any other value
        ' gives the OK button.
        If X_Type_OF_Box = "YesNo" Then
            Cmd_MB_OK.Visible = False
            Cmd_MB_Yes.Visible = True
            Cmd_MB_No.Visible = True
        Else
            Cmd_MB_OK.Visible = True
            Cmd_MB_Yes.Visible = False
            Cmd_MB_No.Visible = False
        End If
        If X_Timer = False Then
            Timer1.Enabled = False
            lbl_Count.Visible = False
        End If
        ' This runs after the button choice, so it can hide the OK button even when the Else
        ' branch made it visible.
        If CmdOK_Visible = False Then Cmd_MB_OK.Visible = False
    End Sub

    Private Sub MsgBoxThinkSoft_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowPrograssForm_Close()
        Call Closing_Message()
        Me.Opacity = 0.85
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try
            Me.X_Time_Count = Me.X_Time_Count - 1
            Call Closing_Message()


            ' With the default count of 15, the label shows 14, 13 and so on, and the tick that
            ' reaches 0 closes the form.
            If X_Time_Count > 0 Then Exit Sub
            Call Cmd_MB_OK_Click(Nothing, Nothing)

        Catch ex As Exception
            Timer1.Stop()
            MsgBox("From Messagebox for Title : " & Me.Text & "  Message : " & Me.lbl_Message.Text.Trim & " :" & ex.Message)


            Me.Hide()
            Exit Sub
        End Try
    End Sub

    Private Sub Closing_Message()
        lbl_Count.Text = "Closing......  " & Me.X_Time_Count.ToString.Trim



    End Sub

    Private Sub Cmd_MB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_OK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cmd_MB_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Yes.Click
        Me.X_Return_Value = Buttons_MsgBox.BUTTON_YES
        Me.Hide()
    End Sub


    Private Sub Cmd_MB_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_No.Click
        Me.X_Return_Value = Buttons_MsgBox.BUTTON_NO
        Me.Hide()
    End Sub


End Class
