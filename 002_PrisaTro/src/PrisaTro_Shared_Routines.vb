''' <summary>
''' Routines that PrisaTro and TorveVan both call, kept once here where both reach them.
''' </summary>
Public Module PrisaTro_Shared_Routines
    Public X_MsgBoxThinkSoft_Processing As New MsgBoxDormeFen_Processing

    Public Sub ShowPrograssForm_Close()
        Application.DoEvents()
        X_MsgBoxThinkSoft_Processing.X_Timer_Should_Be = False
        X_MsgBoxThinkSoft_Processing.X_Time_Count = 0
        X_MsgBoxThinkSoft_Processing.lbl_Count.Text = ""
        X_MsgBoxThinkSoft_Processing.Timer1.Enabled = False
        X_MsgBoxThinkSoft_Processing.Hide()
    End Sub

    Public Sub shiftrelease()
        '=============================================Shift Button Press Or Not
        Dim iKeyCodeShiftLeft As Integer
        iKeyCodeShiftLeft = 16
        On Error Resume Next
        ' Sends only a key-up (flag 2) for virtual key 16, Shift, so a Shift left held down is
        ' released.
        keybd_event(iKeyCodeShiftLeft, 0, 2, 0)
    End Sub


    Public Sub altrelease()
        Dim keycode As Integer
        keycode = 18
        ' Flag 3 adds the extended-key bit to the key-up, which for virtual key 18 addresses the
        ' right Alt. leftaltrelease sends it without that bit.
        keybd_event(keycode, 0, 3, 0)
    End Sub


    Public Sub leftaltrelease()
        Dim keycode As Integer
        keycode = 18
        keybd_event(keycode, 0, 2, 0)
    End Sub
End Module
