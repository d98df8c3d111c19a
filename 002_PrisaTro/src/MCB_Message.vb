''' <summary>
''' A message dialog whose constructor sets only the caption, from the trimmed title. Timer1_Tick
''' counts X_Time_Count down from 15 and, on reaching zero, runs the OK handler, which closes the
''' form with DialogResult.OK. The Yes and No handlers set X_Return_Value to 1 or 0 and hide the
''' form instead of closing it.
''' </summary>
Public Class MCB_Message
    Dim X_Time_Count As Int16 = 15
    Public X_Return_Value As Int16 = 0

    Sub New(ByVal X_Title As String, ByVal X_Message As String, _
            ByVal X_Type_OF_Box As String, Optional ByVal X_Timer As Boolean = True)
        InitializeComponent()
        Me.Text = X_Title.Trim

    End Sub
    Private Sub MCB_Message_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs)
        X_Time_Count = X_Time_Count - 1
        If X_Time_Count = 0 Then Call Cmd_MB_OK_Click(Nothing, Nothing)
    End Sub

    Private Sub Cmd_MB_OK_Click(sender As Object, e As EventArgs) Handles Cmd_MB_OK.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cmd_MB_Yes_Click(sender As Object, e As EventArgs)
        X_Return_Value = 1
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_No_Click(sender As Object, e As EventArgs)
        X_Return_Value = 0
        Me.Hide()

    End Sub
End Class
