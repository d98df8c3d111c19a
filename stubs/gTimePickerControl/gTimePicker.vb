' Stand-in for the gTimePickerControl library. The program only creates a gTimePicker and compares
' control types with it (it is on no form), so this is a plain control of that name.
Imports System.Windows.Forms

Namespace gTimePickerControl

    Public Class gTimePicker
        Inherits Control
    End Class

End Namespace
