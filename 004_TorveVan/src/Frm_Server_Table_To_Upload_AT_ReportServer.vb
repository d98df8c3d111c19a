''' <summary>
''' The class body is empty and declares no fields, methods or event handlers.
''' </summary>
Public Class Frm_Server_Table_To_Upload_AT_ReportServer

End Class
