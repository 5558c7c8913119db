' Stand-in for Crystal Reports (CrystalDecisions.ReportSource): the caching contract the
' generated Cached* report classes implement.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Function CreateReport() As ReportDocument
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function GetCustomizedCacheKey(request As RequestContext) As String
    End Interface

    Public NotInheritable Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class

End Namespace
