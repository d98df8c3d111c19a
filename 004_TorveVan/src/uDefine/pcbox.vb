' Declares entry points in pcboxdllv1.dll for a serial-port weighing device. They cover opening
' and closing the port, tare, zero, reset and adjust-zero commands, and reading weights. The class
' keeps no state, and Declare members are shared, so callers invoke them directly on pcbox.
Namespace uDefine
<Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)> _
Public Class pcbox

    Public Declare Function pcbox_InitAndOpenComm Lib "pcboxdllv1.dll" (ByVal comn As Integer) As Integer
    Public Declare Function pcbox_OpenComm Lib "pcboxdllv1.dll" (ByVal comn As Integer, ByVal AbaundRate As Integer) As Integer
    Public Declare Function pcbox_CloseComm Lib "pcboxdllv1.dll" () As Integer
    Public Declare Sub pcbox_tare Lib "pcboxdllv1.dll" ()
    Public Declare Sub pcbox_zero Lib "pcboxdllv1.dll" ()
    Public Declare Sub pcbox_reset Lib "pcboxdllv1.dll" ()
    ''' <summary>
    ''' Net and tare weight and the stable, at-zero and at-tare flags come back through the ByRef
    ''' integers.
    ''' </summary>
    Public Declare Function pcbox_GetWeight Lib "pcboxdllv1.dll" (ByRef NetWeight As Integer, ByRef TareWeight As Integer, ByRef IsStable As Integer, ByRef AtZero As Integer, ByRef AtTare As Integer) As Integer
    Public Declare Sub pcbox_GetWeightCallback Lib "pcboxdllv1.dll" (ByVal p As IntPtr)
    Public Declare Sub pcbox_SendStart Lib "pcboxdllv1.dll" ()
    Public Declare Sub pcbox_SendEnd Lib "pcboxdllv1.dll" ()
    Public Declare Sub pcbox_Adjustzero Lib "pcboxdllv1.dll" ()

End Class
End Namespace
