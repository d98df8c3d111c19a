' Stand-in for the Crystal Reports runtime, a report renderer that no registry serves. It is a
' plain stand-in that lets the program run: a ReportDocument loads a .rpt file path and takes the
' data and parameters it is given, but renders and prints nothing. It also holds the types the
' report-cache classes name, so that they compile.
Imports System.ComponentModel
Imports System.IO

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private mFileName As String = ""
        Private mDataSource As Object
        Private ReadOnly mParameterValues As New Dictionary(Of String, Object)

        Public Sub Load(ByVal filename As String)
            If Not File.Exists(filename) Then Throw New FileNotFoundException("Load report failed: " & filename, filename)
            mFileName = filename
        End Sub

        Public Sub SetDataSource(ByVal dataSet As Object)
            mDataSource = dataSet
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            mParameterValues(name) = val
        End Sub

        ''' <summary>Renders nothing; a report that was never loaded fails as the real one
        ''' does.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            If mFileName = "" Then Throw New InvalidOperationException("Load report failed: no report has been loaded.")
        End Sub

        ''' <summary>Unloads the report.</summary>
        Public Sub Close()
            mFileName = ""
            mDataSource = Nothing
            mParameterValues.Clear()
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.Shared

    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As [Shared].RequestContext) As String
    End Interface

    Public NotInheritable Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class

End Namespace
