Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

''' <summary>
''' The toolbox icon is the resource report.bmp, looked up in the assembly and namespace of
''' ExportOptions rather than in this project.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")>
Public Class CachedSpecialAssessmentCodesPaid
    Inherits Component
    Implements ICachedReport

    ''' <summary>
    ''' The getter always returns the library default and the setter discards the value, so the
    ''' timeout cannot be changed per instance.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property

    ''' <summary>
    ''' This method returns an instance of the report that is strongly typed to the report.
    ''' This is the report that will be cached.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rptDoc As SpecialAssessmentCodesPaid

        ' Each call builds a new SpecialAssessmentCodesPaid report, and copying Site puts it in
        ' the same container as this component.
        rptDoc = New SpecialAssessmentCodesPaid()
        rptDoc.Site = Me.Site
        Return rptDoc
    End Function

    ''' <summary>
    ''' This is the key that will be used to find this report in the cache.
    ''' Returning a non-null value from this method overrides the default cache key,
    ''' making it possible to create a user or security specific key.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' Nothing keeps the default cache key, with no user- or request-specific part added.
        Dim key As String = Nothing

        Return key
    End Function

    ''' <summary>
    ''' Indicates to the source of this report that a cache copy of the report is acceptable.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Indicates to the source of this report whether the ShareDBLogonInfo property should be enabled.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

End Class
