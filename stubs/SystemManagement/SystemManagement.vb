' Stand-in for System.Management (WMI), whose Mono build throws NotImplementedException. These
' source files are compiled into the part that uses WMI and hold only what it calls: the query
' "Select * From Win32_Process Where ProcessID = <pid>" and the Win32_Process method GetOwner,
' answered from /proc and /etc/passwd.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.System.Management

    Public Class ManagementObjectSearcher
        Inherits ComponentModel.Component

        Private ReadOnly mQueryString As String

        Public Sub New(ByVal queryString As String)
            mQueryString = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim query As Match = Regex.Match(mQueryString, "^\s*select\s+\*\s+from\s+Win32_Process\s+where\s+ProcessID\s*=\s*(\d+)\s*$", RegexOptions.IgnoreCase)
            If Not query.Success Then Throw New NotSupportedException("WMI query not supported here: " & mQueryString)
            Dim processes As New List(Of ManagementObject)
            If Directory.Exists("/proc/" & query.Groups(1).Value) Then processes.Add(New ManagementObject(query.Groups(1).Value))
            Return New ManagementObjectCollection(processes)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly mObjects As List(Of ManagementObject)

        Friend Sub New(ByVal objects As List(Of ManagementObject))
            mObjects = objects
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mObjects.GetEnumerator()
        End Function

        ''' <summary>Holds nothing to release.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>One Win32_Process instance.</summary>
    Public Class ManagementObject
        Inherits ComponentModel.Component

        Private ReadOnly mProcessId As String

        Friend Sub New(ByVal processId As String)
            mProcessId = processId
        End Sub

        ''' <summary>GetOwner puts the owner's user name in args(0) and this machine's name in
        ''' args(1) and returns 0; 8 (unknown failure) when the process is gone or its uid has no
        ''' user.</summary>
        Public Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            If methodName <> "GetOwner" Then Throw New NotSupportedException("Win32_Process method not supported here: " & methodName)
            Dim status As String
            Try
                status = File.ReadAllText("/proc/" & mProcessId & "/status")
            Catch ex As IOException
                Return 8
            End Try
            Dim uid As String = Regex.Match(status, "^Uid:\s+(\d+)", RegexOptions.Multiline).Groups(1).Value
            For Each line As String In File.ReadAllLines("/etc/passwd")
                Dim fields As String() = line.Split(":"c)
                If fields.Length > 2 AndAlso fields(2) = uid Then
                    args(0) = fields(0)
                    args(1) = Environment.MachineName
                    Return 0
                End If
            Next
            Return 8
        End Function
    End Class

End Namespace
