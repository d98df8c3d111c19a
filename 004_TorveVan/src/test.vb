''' <summary>
''' Holds one private string field that no member of the class uses.
''' </summary>
Public Class test
    Private xx As String

End Class
