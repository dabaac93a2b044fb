''' <summary>
''' Supplies Crystal Reports' caching layer with new rptAforoResumen report instances through the
''' ICachedReport contract. Its properties report fixed values: always cacheable, no shared logon
''' information, and the library's default timeout. Their setters discard whatever is assigned.
''' CreateReport builds each report, and GetCustomizedCacheKey offers no key of its own.
''' </summary>
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrptAforoResumen
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always True; because the setter ignores its value, caching cannot be switched off
            ' through this property.
            Return True
        End Get
        Set(ByVal Value As Boolean)
            ' Do Nothing
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Cached copies do not share database logon information.
            Return False
        End Get
        Set(ByVal Value As Boolean)
            ' Do Nothing
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Taken from the library's default constant; assignments through the setter below have
            ' no effect.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
            ' Do Nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Each call builds a fresh report object rather than returning a shared one.
        Dim _RptObj As New rptAforoResumen
        ' The new report gets this component's Site.
        _RptObj.Site = Site
        Return _RptObj
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Nothing is returned, so no request-specific cache key is supplied.
        Dim key As String
        key = Nothing
        Return key
    End Function

End Class
