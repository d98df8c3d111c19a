' Reports whether another copy of this executable is already running under the user name in
' M_Window_User_Name. PrevInstance lists processes sharing the current process name and asks
' GetProcessOwner, through WMI, for each one's owner. It also sets
' M_Window_User_IS_From_Remote_Session when running in a terminal server session.
Imports System.Management
Partial Module Main
    Public Function PrevInstance() As Boolean
        '-----------------------------------------------------------------------------------------------
        'Purpose :
        '		To Check Whether Application is already running or not
        'On Date     : 12nov98
        '-----------------------------------------------------------------------------------------------

        If Windows.Forms.SystemInformation.TerminalServerSession = True Then
            M_Window_User_IS_From_Remote_Session = True
        End If

        Dim X As Short
        Dim pStr As String
        pStr = System.Diagnostics.Process.GetCurrentProcess.ProcessName + M_Window_User_Name
        Dim pProcessUser As String = ""

        PrevInstance = False
        Dim X_Temp_Processes As Array = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
        ' The current process is in this list too, so one match is expected. A second match
        ' returns True; otherwise the result stays False.
        For pIndex As Short = 0 To UBound(X_Temp_Processes)
            pProcessUser = GetProcessOwner(X_Temp_Processes(pIndex).id)
            If pStr = X_Temp_Processes(pIndex).ProcessName & pProcessUser Then
                X += 1
            End If
            If X > 1 Then
                Return True
            End If
        Next
    End Function


    Function GetProcessOwner(ByVal processId As Double) As String
        Dim query As String = "Select * From Win32_Process Where ProcessID = " & processId
        Using searcher As New ManagementObjectSearcher(query)
            Using processList As ManagementObjectCollection = searcher.[Get]()

                For Each obj As ManagementObject In processList
                    Using obj
                        Dim argList As String() = {String.Empty, String.Empty}
                        ' GetOwner fills argList(0) with the user name, and a return of 0 means
                        ' success; the domain in argList(1) is ignored.
                        Dim returnVal As Integer = Convert.ToInt32(obj.InvokeMethod("GetOwner", argList))
                        If returnVal = 0 Then
                            Return argList(0)
                        End If
                    End Using
                Next
            End Using
        End Using

        ' Reached when the process has no WMI entry or GetOwner fails, so such a process matches
        ' no user key.
        Return "NO OWNER"
    End Function
End Module
