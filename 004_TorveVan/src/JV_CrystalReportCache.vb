' Two Crystal Reports cache components implement ICachedReport so that a report source can hold
' and reuse generated reports. Each class reports fixed caching settings through its three
' properties. GetCustomizedCacheKey supplies the cache key, and CreateReport builds a new report
' when one is needed. The two classes differ only in which report type CreateReport constructs.
' Neither keeps state of its own; the component Site is the only value passed along.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.ComponentModel
''' <summary>
''' Cache wrapper for CrystalReport1. It is always cacheable, shares no logon info and uses the
''' default timeout. The setters discard assigned values.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedCrystalReport1
    Inherits Component
    Implements ICachedReport
    ''' <summary>
    ''' The getter returns a constant, so assigning the property changes nothing; because it is
    ''' Overridable, a subclass is the way to report a different value.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The value comes from the library's shared constant rather than a field, so every
            ' instance reports the same timeout.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property
    ''' <summary>
    ''' Each call builds a new report that takes this component's Site.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim report As CrystalReport1 = New CrystalReport1
        ' Copying Site passes the component's container context to the report; on an unsited
        ' component Site is Nothing and the report gets Nothing too.
        report.Site = Me.Site
        Return report
    End Function

    ''' <summary>
    ''' Returning Nothing leaves the cache key to the framework's default.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function
End Class

''' <summary>
''' Same settings as CachedCrystalReport1, but it creates Rpt_Invoice.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedRpt_Invoice
    Inherits Component
    Implements ICachedReport
    ''' <summary>
    ''' As in CachedCrystalReport1, these members are Overridable, so changing the settings means
    ''' overriding them in a subclass.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim report As Rpt_Invoice = New Rpt_Invoice
        ' Every call returns a separate Rpt_Invoice that carries this component's Site, which is
        ' Nothing when the component is unsited.
        report.Site = Me.Site
        Return report
    End Function

    ''' <summary>
    ''' Because request is never read, no request data goes into the cache key.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Return Nothing
    End Function
End Class
