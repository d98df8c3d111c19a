''' <summary>
''' Numeric keypad entry of a quantity, rate, amount or number. The caller reads TextBox1.Text or
''' XX_Entered_String after ShowDialog; Exit leaves both empty.
''' </summary>
Public Class Frm_Multi_Qty
    Public XX_Entered_String As String = ""
    Dim X_Keys() As ThinkSoftLib001.ThinkSoftLib001
    ''' <summary>
    ''' The default value stays until the first key, which replaces it.
    ''' </summary>
    Dim X_Replace_Default As Boolean = True

    ''' <summary>
    ''' A default of 0 leaves the box empty; X_Mask_Text hides what is typed.
    ''' </summary>
    Public Sub New(ByVal X_Caption As String, ByVal X_Default_Value As Double, Optional ByVal X_Mask_Text As Boolean = False)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        lbl_Caption.Text = X_Caption
        If X_Default_Value <> 0 Then TextBox1.Text = X_Default_Value.ToString
        TextBox1.UseSystemPasswordChar = X_Mask_Text
    End Sub

    Private Sub Frm_Multi_Qty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill_Key_Pad()
        Main.Resize_Form(Me)
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Keys 7-8-9 / 4-5-6 / 1-2-3 / .-0-Back and a wide Clear key; each key's Tag is its action.
    ''' </summary>
    Private Sub Fill_Key_Pad()
        Dim X_Captions() As String = {"7", "8", "9", "4", "5", "6", "1", "2", "3", ".", "0", "Back", "Clear"}
        Dim X_Font As Font = New Font("Arial", 16.0F, FontStyle.Bold)
        ReDim X_Keys(X_Captions.Length - 1)
        For I As Int16 = 0 To X_Captions.Length - 1
            X_Keys(I) = New ThinkSoftLib001.ThinkSoftLib001()
            X_Keys(I).Width = If(I = 12, 214, 70)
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
            TextBox1.Text = ""
        ElseIf X_Key = "Back" Then
            If TextBox1.Text.Length > 0 Then TextBox1.Text = TextBox1.Text.Substring(0, TextBox1.Text.Length - 1)
        Else
            If X_Replace_Default Then TextBox1.Text = ""
            ' One decimal point at most.
            If Not (X_Key = "." And InStr(TextBox1.Text, ".") > 0) Then TextBox1.Text = TextBox1.Text & X_Key
        End If
        X_Replace_Default = False
        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.Text.Length
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Typing works like the keys: digits, one point and backspace.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "."c Then
            If X_Replace_Default Then TextBox1.Text = ""
            If e.KeyChar = "."c And InStr(TextBox1.Text, ".") > 0 Then e.Handled = True
        ElseIf e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
        X_Replace_Default = False
    End Sub

    Private Sub Cmd_MB_Enter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Enter.Click
        XX_Entered_String = TextBox1.Text.Trim
        ' Hide keeps the form, so the caller can still read TextBox1 and XX_Entered_String.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        TextBox1.Text = ""
        XX_Entered_String = ""
        Me.Hide()
    End Sub
End Class
