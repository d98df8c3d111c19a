' Shows an on-screen keyboard for entering one value into Txt_input: the constructor sets the
' captions, the multiline mode and a default text, and Load builds one key button for each row of
' the KeyBoard_Keys table. Each key is copied from the template button Cmd_MB_Alpha_keys, placed
' from its row's coordinates and wired to Key_Press_Events. That handler puts focus back on
' M_Last_Activated_Object and injects keystrokes with keybd_event or SendKeys. CAPS swaps every
' caption and tag between the table's Small and Big columns, matching rows to buttons by index.
' Select and Exit only hide the form and record the choice in X_Selected.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing

Public Class Frm_Key_Board_INPUT
    Dim X_DG_Chractor As String = ""
    Dim X_Ogr_Str As String = ""
    Dim X_Sender_Form_Name As String = ""
    Dim X_Sender_Form As Object = Nothing
    Dim X_Col_Selected As Short
    Dim X_Array(5) As String
    Dim X_Get_DS As New DataSet
    Dim mColName As String = ""
    Dim mIsString As Boolean
    ''' <summary>
    ''' Set to True by Select and False by Exit just before the form hides, so the caller can read
    ''' it afterwards.
    ''' </summary>
    Public X_Selected As Boolean
    Private Cmd_MB_Keys() As ThinkSoftLib001.ThinkSoftLib001
    ''' <summary>
    ''' Base colour taken from the template button; Keys_GotFocus and the mouse-move handler put it
    ''' back on a key.
    ''' </summary>
    Private X_Org_Color As System.Drawing.Color
    Public X_Select_Row As C1.Win.C1FlexGrid.Row
    ''' <summary>
    ''' The label text is "Please Enter " plus X_input_Caption; the default string is trimmed, so a
    ''' default made only of spaces leaves the box empty.
    ''' </summary>
    Public Sub New(ByVal X_Form_Caption As String, ByVal X_input_Caption As String, ByVal Sender_Form As Object, ByVal X_Multi_Line_For_Text As Boolean, ByVal X_Default_String As String)
        InitializeComponent()
        Me.Text = X_Form_Caption
        lbl_input_Caption.Text = "Please Enter " & X_input_Caption
        If X_Multi_Line_For_Text = True Then
            Txt_input.Multiline = True
        Else
            Txt_input.Multiline = False
        End If
        If X_Default_String.Trim <> "" Then
            Txt_input.Text = X_Default_String.Trim
        End If
    End Sub
    Private Sub Frm_Key_Board_INPUT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
       Handles Me.KeyDown

    End Sub
    Private Sub Frm_Key_Board_INPUT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Windows API call that injects a key event into the system input stream; a key-down call
    ''' followed by a call with KEYEVENTF_KEYUP makes a full keystroke.
    ''' </summary>
    Private Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Int32, ByVal dwExtraInfo As Int32)
    Private Const VK_CAPITAL As Int32 = &H14
    Private Const KEYEVENTF_EXTENDEDKEY As Int32 = &H1
    Private Const KEYEVENTF_KEYUP As Int32 = &H2
    Private Sub Frm_Key_Board_INPUT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_DS As New DataSet
        ' Txt_input's GotFocus goes to the shared M_Proc_Last_Activated_Object handler; the key
        ' handlers then set ActiveControl to M_Last_Activated_Object before sending keys, so input
        ' reaches the control that last had focus and not the clicked key.
        AddHandler Txt_input.GotFocus, AddressOf PrisaTro_General_Variables.M_Proc_Last_Activated_Object
        Dim X_Final_Query As String = ""
        ' Fills all six slots (0 to 5) with empty strings, so Return_value gives empty entries for
        ' any slot that is never set.
        For I As Short = 0 To UBound(X_Array)
            X_Array(I) = ""
        Next

        M_Proc_Create_Key_Board(Panel_KeyBoard, Cmd_MB_Keys, Cmd_MB_Alpha_keys)
        Resize_Form(Me)
        'Faceing Problems on some Screens..
        If Control.IsKeyLocked(Windows.Forms.Keys.CapsLock) = True Then
            ' If Caps Lock is on at load, one down/up pair of VK_CAPITAL turns it off, so the real
            ' keyboard state matches the lower-case TextSmall captions the keys start with.
            keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY, 0)
            keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
        End If

    End Sub

    ''' <summary>
    ''' Only Escape is handled: X_Array shrinks to two empty entries, so Return_value then returns a
    ''' two-element array; any other key leaves it as it is.
    ''' </summary>
    Public Sub Assign_Result(ByVal e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Escape) Then
            ReDim X_Array(1)
            X_Array(0) = ""
            X_Array(1) = ""
            Exit Sub
        End If
    End Sub
    Public Function Return_value() As System.Array
        Return X_Array
    End Function
    ''' <summary>
    ''' Sends the template's Tag as a SendKeys string to the last activated control.
    ''' </summary>
    Private Sub Cmd_MB_Alpha_keys_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Alpha_keys.Click
        Me.ActiveControl = M_Last_Activated_Object
        SendKeys.Send(CType(Cmd_MB_Alpha_keys.Tag, String))

        Exit Sub
    End Sub
    Private Sub Key_Press_Events(sender As Object, e As EventArgs)
        Dim X_Max_Value_Str As String = ""
        Dim btn As Button = DirectCast(sender, Button)
        Me.ActiveControl = M_Last_Activated_Object
        ' The CAPS key acts only while its fore colour is Gray (lower case, set at build time for
        ' the UPCOFF tag) or White (upper case). It reads the real Caps Lock state, reloads the
        ' captions for the opposite case, toggles Caps Lock with a down/up pair and records the
        ' new state in the colour.
        If sender.text.ToString.Trim.ToUpper = "CAPS" Then
            If CType(sender.forecolor, System.Drawing.Color) = System.Drawing.Color.Gray Or _
                CType(sender.forecolor, System.Drawing.Color) = System.Drawing.Color.White Then
                If Control.IsKeyLocked(Windows.Forms.Keys.CapsLock) = True Then
                    'Faceing Problems on some Screens..
                    M_Proc_ReCreate_Key_Board(Cmd_MB_Keys, False)
                    keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY, 0)
                    keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
                    sender.ForeColor = System.Drawing.Color.Gray
                Else
                    'Faceing Problems on some Screens..
                    M_Proc_ReCreate_Key_Board(Cmd_MB_Keys, True)
                    keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY, 0)
                    keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
                    sender.ForeColor = System.Drawing.Color.White
                End If
            End If

            Exit Sub
        End If
        Try
            ' These three characters are typed as text through SendKeys. Every other key passes
            ' its Tag as a virtual-key byte; for example, Tag "65" becomes byte 65, which is sent
            ' as a down event and then an up event.
            If btn.Text.Trim = "@" Or btn.Text.Trim = "-" Or btn.Text.Trim = "_" Then
                My.Computer.Keyboard.SendKeys(btn.Text.Trim)
            Else
                keybd_event(CType(btn.Tag.ToString, Byte), &H0, &H0, 0)
                ' The second call is the key-up, so each press is a full down/up pair.
                keybd_event(CType(btn.Tag.ToString, Byte), &H0, KEYEVENTF_KEYUP, 0)
                shiftrelease()
                altrelease()
                leftaltrelease()
            End If
        Catch ex As Exception
            ' A Tag that is not a number from 0 to 255 makes the Byte conversion throw, and the
            ' message is shown here in a modal box that is disposed once it closes.
            Dim x_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            x_Msg.ShowDialog()
            x_Msg.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Each row's Top, Left, Height and Width place its button on X_Panel. Text and Tag come from
    ''' the Small columns, so the keyboard starts in lower case. CLEAR, BACK, HOME and END get the
    ''' 10-point font and DELETE gets the 8-point font.
    ''' </summary>
    Private Sub M_Proc_Create_Key_Board(ByRef X_Panel As Panel, _
                                ByRef X_Cmd() As ThinkSoftLib001.ThinkSoftLib001, _
                                ByRef X_Cmd_Source_Property As ThinkSoftLib001.ThinkSoftLib001)
        Dim X_Query As String = ""
        Dim X_Err As String = ""
        Dim X_DS As New DataSet
        Dim X_FontBig As System.Drawing.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        Dim X_FontSmall As System.Drawing.Font = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Bold)
        X_Query = "select ID"
        X_Query = X_Query & ",xTop"
        X_Query = X_Query & ",xLeft"
        X_Query = X_Query & ",xWidth"
        X_Query = X_Query & ",xHeight"
        X_Query = X_Query & ",TextSmall"
        X_Query = X_Query & ",TextBig"
        X_Query = X_Query & ",xTagSmall"
        X_Query = X_Query & ",xTagBig"
        X_Query = X_Query & " from KeyBoard_Keys ORDER BY ID"
        X_DS = GetDataSet(X_Query, X_Err, "", True)
        ' The template is visible only while its properties are copied; it is hidden again once
        ' the loop ends, so only the generated keys show.
        X_Cmd_Source_Property.Visible = True

        ReDim X_Cmd(X_DS.Tables(0).Rows.Count)

        For I As Short = 0 To X_DS.Tables(0).Rows.Count - 1
            X_Cmd(I) = New ThinkSoftLib001.ThinkSoftLib001
            M_Proc_Transfer_Property_MB_BUTTON(X_Cmd_Source_Property, X_Cmd(I), False)
            ' Every pass assigns the same template colour, so the value kept is simply the
            ' template's BaseColor.
            X_Org_Color = X_Cmd_Source_Property.BaseColor

            X_Cmd(I).Top = CType(X_DS.Tables(0).Rows(I).Item("xTop"), Integer)
            X_Cmd(I).Left = CType(X_DS.Tables(0).Rows(I).Item("xLeft"), Integer)
            X_Cmd(I).Height = CType(X_DS.Tables(0).Rows(I).Item("xHeight"), Integer)
            X_Cmd(I).Width = CType(X_DS.Tables(0).Rows(I).Item("xWidth"), Integer)
            X_Cmd(I).Text = X_DS.Tables(0).Rows(I).Item("TextSmall").ToString.Trim
            X_Cmd(I).Tag = X_DS.Tables(0).Rows(I).Item("xTagSmall").ToString.Trim
            If X_DS.Tables(0).Rows(I).Item("TextSmall").ToString.Trim.ToUpper = "CLEAR" Or _
                X_DS.Tables(0).Rows(I).Item("TextSmall").ToString.Trim.ToUpper = "BACK" Or _
                X_DS.Tables(0).Rows(I).Item("TextSmall").ToString.Trim.ToUpper = "HOME" Or _
                X_DS.Tables(0).Rows(I).Item("TextSmall").ToString.Trim.ToUpper = "END" Then
                X_Cmd(I).Font = X_FontBig
            End If
            If X_DS.Tables(0).Rows(I).Item("TextSmall").ToString.Trim.ToUpper = "DELETE" Then
                X_Cmd(I).Font = X_FontSmall
            End If
            ' The Gray fore colour set here is the state that the CAPS branch of Key_Press_Events
            ' tests.
            If X_Cmd(I).Tag.ToString.Trim = "UPCOFF" Then
                X_Cmd(I).ForeColor = System.Drawing.Color.Gray
            End If
            X_Panel.Controls.Add(X_Cmd(I))
            ' Every generated key shares the same three handlers; Key_Press_Events tells keys
            ' apart by their Text and Tag.
            AddHandler X_Cmd(I).Click, AddressOf Key_Press_Events
            AddHandler X_Cmd(I).GotFocus, AddressOf Keys_GotFocus
            AddHandler X_Cmd(I).MouseMove, AddressOf X_Cmd_Mb_Button_MouseHover
        Next

        X_Cmd_Source_Property.Visible = False


    End Sub
    Private Sub Keys_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.basecolor = X_Org_Color
    End Sub
    Private Sub X_Cmd_Mb_Button_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.BaseColor = X_Org_Color
    End Sub
    Private Sub M_Proc_ReCreate_Key_Board(ByRef X_Cmd() As ThinkSoftLib001.ThinkSoftLib001, _
                                          ByVal X_Caption_OFFON As Boolean)
        Dim X_Query As String = ""
        Dim X_Err As String = ""
        Dim X_DS As New DataSet
        X_Query = "select ID"
        X_Query = X_Query & ",xTop"
        X_Query = X_Query & ",xLeft"
        X_Query = X_Query & ",xWidth"
        X_Query = X_Query & ",xHeight"
        X_Query = X_Query & ",TextSmall"
        X_Query = X_Query & ",TextBig"
        X_Query = X_Query & ",xTagSmall"
        X_Query = X_Query & ",xTagBig"
        X_Query = X_Query & " from KeyBoard_Keys ORDER BY ID"
        X_DS = GetDataSet(X_Query, X_Err, "", True)
        For I As Short = 0 To X_DS.Tables(0).Rows.Count - 1
            If X_Caption_OFFON = False Then
                X_Cmd(I).Text = X_DS.Tables(0).Rows(I).Item("TextSmall").ToString.Trim
                X_Cmd(I).Tag = X_DS.Tables(0).Rows(I).Item("xTagSmall").ToString.Trim
            Else
                X_Cmd(I).Text = X_DS.Tables(0).Rows(I).Item("TextBig").ToString.Trim
                X_Cmd(I).Tag = X_DS.Tables(0).Rows(I).Item("xTagBig").ToString.Trim
            End If

        Next
    End Sub
    Private Sub Frm_Key_Board_INPUT_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.LocationChanged

    End Sub
    Private Sub Cmd_Select_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Select.Click
        ' Hide, not Close, keeps the form and its values alive for the caller; Exit does the same,
        ' and X_Selected tells the caller which of the two buttons was used.
        X_Selected = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Hides the form the same way Select does, but leaves X_Selected False so the caller can treat
    ''' the input as cancelled.
    ''' </summary>
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        X_Selected = False
        Me.Hide()
    End Sub
    Private Sub Panel_KeyBoard_Paint(sender As Object, e As PaintEventArgs) Handles Panel_KeyBoard.Paint

    End Sub
End Class
