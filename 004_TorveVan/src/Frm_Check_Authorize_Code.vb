''' <summary>
''' Keypad entry of a user's authorise code (or a menu password); the digits are masked. The caller
''' reads Txt_String.Text after ShowDialog; Exit leaves it empty.
''' </summary>
Public Class Frm_Check_Authorize_Code
    Dim X_Keys() As ThinkSoftLib001.ThinkSoftLib001

    Private Sub Frm_Check_Authorize_Code_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The hint a menu sets for this one prompt goes into the caption, then is cleared so the
        ' next prompt shows none.
        If M_Frm_Check_Authorize_Code_Load_Add_Caption.Trim <> "" Then
            Me.Text = Me.Text & " (" & M_Frm_Check_Authorize_Code_Load_Add_Caption.Trim & ")"
            M_Frm_Check_Authorize_Code_Load_Add_Caption = ""
        End If
        Fill_Key_Pad()
        Main.Resize_Form(Me)
        Txt_String.Focus()
    End Sub

    ''' <summary>
    ''' Keys 7-8-9 / 4-5-6 / 1-2-3 / Clear-0-Back; each key's Tag is its action.
    ''' </summary>
    Private Sub Fill_Key_Pad()
        Dim X_Captions() As String = {"7", "8", "9", "4", "5", "6", "1", "2", "3", "Clear", "0", "Back"}
        Dim X_Font As Font = New Font("Arial", 16.0F, FontStyle.Bold)
        ReDim X_Keys(X_Captions.Length - 1)
        For I As Int16 = 0 To X_Captions.Length - 1
            X_Keys(I) = New ThinkSoftLib001.ThinkSoftLib001()
            X_Keys(I).Width = 70
            X_Keys(I).Height = 55
            X_Keys(I).Left = (I Mod 3) * 72
            X_Keys(I).Top = (I \ 3) * 57
            X_Keys(I).BaseColor = Color.SteelBlue
            X_Keys(I).ForeColor = Color.White
            X_Keys(I).Radius = 10
            X_Keys(I).Font = X_Font
            X_Keys(I).TabStop = False
            X_Keys(I).Text = X_Captions(I)
            X_Keys(I).Tag = X_Captions(I)
            AddHandler X_Keys(I).Click, AddressOf Key_Press_Events
            Pnl_Key_Pad.Controls.Add(X_Keys(I))
        Next
    End Sub

    Private Sub Key_Press_Events(ByVal sender As Object, ByVal e As EventArgs)
        Dim X_Key As String = sender.Tag.ToString
        If X_Key = "Clear" Then
            Txt_String.Text = ""
        ElseIf X_Key = "Back" Then
            If Txt_String.Text.Length > 0 Then Txt_String.Text = Txt_String.Text.Substring(0, Txt_String.Text.Length - 1)
        Else
            Txt_String.Text = Txt_String.Text & X_Key
        End If
        Txt_String.Focus()
        Txt_String.SelectionStart = Txt_String.Text.Length
    End Sub

    Private Sub Txt_String_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Txt_String.KeyPress
        ' A code is digits only.
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    Private Sub Cmd_MB_Enter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Enter.Click
        ' Hide keeps the form, so the caller can still read Txt_String.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Txt_String.Text = ""
        Me.Hide()
    End Sub
End Class
