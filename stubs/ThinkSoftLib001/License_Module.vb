' Stand-in for the maker's licence and demo layer (part of its library ThinkSoftLib001), written from
' the program's calls. The checks stay in force: no licence key exists here and none is made, nothing
' reports the program as registered, so it stays the demo version, and ISDemoOver counts the demo
' bills against the demo limit and answers True once it is passed, so the settlement refuses.
' The modules stand in the global namespace, where the program calls them without an Imports line.
Imports System.IO

Public Module License_Module

    ' This station's device id, sent with the ping to the server: this machine's identifier.
    Public gsDeviceID As String = M_Proc_Get_Volume_SR()

    ' This machine's identifier, the reference a licence would be issued against (shown to the
    ' user as "Ref no"). It is an identifier, not a key: here the machine id.
    Public Function M_Proc_Get_Volume_SR() As String
        For Each X_File As String In {"/etc/machine-id", "/var/lib/dbus/machine-id"}
            If File.Exists(X_File) Then Return File.ReadAllText(X_File).Trim.ToUpper
        Next
        Return ""
    End Function

    ' The product serial number comes with a licence; no licence exists, so there is none.
    Public Function M_Proc_Get_Product_Serial_Number() As String
        Return ""
    End Function

    ' Loads the product serial numbers of every application; without a licence there are none.
    Public Sub M_Proc_Get_Product_Serial_Number_ALL()
    End Sub

    ' A registered version needs the licence the maker issues for this machine. No key exists in
    ' this stand-in, so the program is always the demo version.
    Public Function IsDemoVersion_VOLSR() As Boolean
        Return True
    End Function

    ' Would encrypt X_Text with the licence key X_Key names. No key exists in this stand-in, so no
    ' licence text can be made: the value carries a hyphen, and the callers strip every hyphen from
    ' the licence file they compare it with, so no file ever matches.
    Public Function EncryptINI(ByVal X_Text As String, ByVal X_Key As String) As String
        Return "-"
    End Function

End Module

Public Module Demo_Module

    ' The demo bills as last read by ISDemoOver in this run (-1: not read yet) and the limit.
    Private X_Demo_Count As Integer = -1
    Private X_Demo_Limit As Integer

    ' Where the demo bills made by an application are counted: a file of this user's settings.
    Private Function Demo_Count_File(ByVal X_Application_Number As String) As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), X_Application_Number & ".demo")
    End Function

    ' Called at start for the application: forgets what an earlier run of the logic read. It
    ' changes neither the limit nor the count, which ISDemoOver reads afresh each time.
    Public Sub Reset_Logic_ISDemoOver(ByVal X_Application_Number As String)
        X_Demo_Count = -1
    End Sub

    ' True when X_Bills_To_Make more bills would pass the demo limit of X_Max_Limit bills; else the
    ' bills are counted and False lets the caller go on. A count that cannot be read or written
    ' cannot show the limit unreached: True.
    Public Function ISDemoOver(ByVal X_Application_Number As String, ByVal X_Max_Limit As Integer, ByVal X_Bills_To_Make As Integer) As Boolean
        Dim X_File As String = Demo_Count_File(X_Application_Number)
        X_Demo_Limit = X_Max_Limit
        Try
            X_Demo_Count = 0
            If File.Exists(X_File) Then X_Demo_Count = CInt(File.ReadAllText(X_File).Trim)
            If X_Demo_Count + X_Bills_To_Make > X_Max_Limit Then Return True
            Directory.CreateDirectory(Path.GetDirectoryName(X_File))
            File.WriteAllText(X_File, CStr(X_Demo_Count + X_Bills_To_Make))
        Catch ex As Exception
            Return True
        End Try
        Return False
    End Function

    ' Shows the demo state on the register-licence button. It stays visible while the program is
    ' the demo version (the settlement checks the demo limit only while it is visible). After a
    ' bill (X_After_Bill) its second line tells the demo bills used.
    Public Sub M_Demo_Module(ByVal X_Button As ThinkSoftLib001.ThinkSoftLib001, ByVal X_After_Bill As Boolean)
        X_Button.Visible = IsDemoVersion_VOLSR()
        If X_After_Bill AndAlso X_Demo_Count >= 0 Then
            X_Button.Text = X_Button.Text.Split(ChrW(13), ChrW(10))(0) & vbCrLf & "Demo: " & X_Demo_Count & " / " & X_Demo_Limit & " bills"
        End If
    End Sub

End Module
