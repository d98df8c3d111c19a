' Stand-in for System.Printing (the print-queue API), which Mono lacks. It holds only the members
' the program calls and answers them from the printers this machine has
' (System.Drawing.Printing.PrinterSettings.InstalledPrinters) and their queued jobs
' ("lpstat -o <printer>", none when lpstat is not there).
Imports System.Diagnostics
Imports System.Drawing.Printing

Namespace System.Printing

    Public Enum PrintSystemDesiredAccess
        AdministrateServer
        AdministratePrinter
    End Enum

    Public Class LocalPrintServer
        Implements IDisposable

        ''' <summary>
        ''' The desired access is ignored in this stub, unlike System.Printing, which opens the
        ''' server with that access.
        ''' </summary>
        Public Sub New(ByVal desiredAccess As PrintSystemDesiredAccess)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PrintSystemJobInfo
        ''' <summary>
        ''' A job here carries no properties, unlike System.Printing's PrintSystemJobInfo, which
        ''' exposes each job's name, status and submitter.
        ''' </summary>
        Friend Sub New()
        End Sub
    End Class

    Public Class PrintJobInfoCollection
        Implements IEnumerable

        Private ReadOnly mJobs As New List(Of PrintSystemJobInfo)

        Friend Sub New(ByVal count As Integer)
            For i As Integer = 1 To count
                mJobs.Add(New PrintSystemJobInfo())
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mJobs.GetEnumerator()
        End Function
    End Class

    Public Class PrintQueue
        Implements IDisposable

        Private ReadOnly mName As String

        Public Sub New(ByVal printServer As LocalPrintServer, ByVal printQueueName As String, ByVal desiredAccess As PrintSystemDesiredAccess)
            If Not PrinterSettings.InstalledPrinters.Cast(Of String)().Contains(printQueueName) Then
                ' An unknown printer name throws InvalidOperationException in this stub, unlike
                ' System.Printing, which throws PrintQueueException.
                Throw New InvalidOperationException("An exception occurred while creating the PrintQueue object. Win32 error: The printer name is invalid.")
            End If
            mName = printQueueName
        End Sub

        Public ReadOnly Property FullName As String
            Get
                Return mName
            End Get
        End Property

        ''' <summary>One line of "lpstat -o" per queued job.</summary>
        Public ReadOnly Property NumberOfJobs As Integer
            Get
                Try
                    Using lpstat As Process = Process.Start(New ProcessStartInfo("lpstat", "-o " & mName) With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        Dim jobs As String = lpstat.StandardOutput.ReadToEnd()
                        lpstat.WaitForExit()
                        Return jobs.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
                    End Using
                Catch ex As ComponentModel.Win32Exception
                    Return 0
                End Try
            End Get
        End Property

        Public Function GetPrintJobInfoCollection() As PrintJobInfoCollection
            Return New PrintJobInfoCollection(NumberOfJobs)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
