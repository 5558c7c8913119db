Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Drawing.Design
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

'''<summary>
'''Caching class for the report RptFacturasPeriodoIP.
'''</summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedRptFacturasPeriodoIP
  Inherits Component
  Implements ICachedReport

  ''' <summary>
  ''' Method for creating a new report document instance for the RptFacturasPeriodoIP
  ''' report and setting up the document for caching.
  ''' </summary>
  Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport

    ' Each call builds a fresh document, so callers never share report state through this method.
    Dim doc As New RptFacturasPeriodoIP()

    ' Hands this component's designer site to the document, so a report placed on a form resolves
    ' container services through the same site.
    doc.Site = Me.Site

    Return doc

  End Function

  ''' <summary>
  ''' Specifies whether the report can be cached.
  ''' </summary>
  Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
    Get
      ' The setter discards its value, so the report stays cacheable whatever is assigned.
      Return True
    End Get
    Set(ByVal Value As Boolean)
    End Set
  End Property

  ''' <summary>
  ''' Specifies whether to reuse same ReportDocument for each logon. 
  ''' This should always be set to false for reports with parameter fields
  ''' because the parameter fields might have different default values.
  ''' </summary>
  Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
    Get
      ' Kept False because the report has parameter fields. Assignments are ignored.
      Return False
    End Get
    Set(ByVal Value As Boolean)
    End Set
  End Property

  ''' <summary>
  ''' Specifies how long a report should stay in the cache before it expires.
  ''' The value of this property is implementation specific and can be ignored by 
  ''' CacheManagers.
  ''' </summary>
  Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
    Get
      ' Returns the shared default timeout. Assigning another span has no effect.
      Return CachedReportConstants.DEFAULT_TIMEOUT
    End Get
    Set(ByVal Value As TimeSpan)
    End Set
  End Property

  ''' <summary>
  ''' Represents a key that can be used by the CacheManager for the cache key or index 
  ''' Use default caching mecheanism in the absence of a customized cache factory when 
  ''' return nothing here as key 
  ''' </summary>
  Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey

    ' Nothing makes the cache manager use its default keying. The request context is not
    ' consulted.
    Dim key As String = Nothing

    Return key

  End Function

End Class
