''' <summary>
''' The class body is empty and holds no code of its own.
''' </summary>
Public Class Frm_List_Of_Appointments_in_GRID

End Class
