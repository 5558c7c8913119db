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

''' <summary>
''' Typed wrapper over the embedded layout RptFacturasPeriodoPP.rpt. Sections and parameters are
''' reached by index, so they depend on the order inside that layout.
''' </summary>
Public Class RptFacturasPeriodoPP
  Inherits ReportClass

  Public Sub New()
  End Sub

  Public Overrides Property ResourceName() As String
    Get
      ' Must match the embedded file name exactly, or the layout fails to load.
      Return "RptFacturasPeriodoPP.rpt"
    End Get
    Set(ByVal value As String)
      ' Do nothing
    End Set
  End Property

  Public Overrides Property NewGenerator() As Boolean
    Get
      Return True
    End Get
    Set(ByVal value As Boolean)
      ' Do nothing
    End Set
  End Property

  Public Overrides Property FullResourceName() As String
    Get
      ' Root namespace joined to ResourceName: "Arrendamiento" + "." + "RptFacturasPeriodoPP.rpt".
      ' A change to either must be mirrored here.
      Return "Arrendamiento.RptFacturasPeriodoPP.rpt"
    End Get
    Set(ByVal value As String)
      ' Do nothing
    End Set
  End Property

  ''' <summary>
  ''' Not shown in the property grid and not written out by the designer, since the value comes from
  ''' the loaded layout each time.
  ''' </summary>
  <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      ' Indexes 0 to 4 follow section order in the .rpt. Adding or removing a section changes
      ' which one each property returns.
      Return Me.ReportDefinition.Sections(0)
    End Get
  End Property

  <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(1)
    End Get
  End Property

  <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(2)
    End Get
  End Property

  <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(3)
    End Get
  End Property

  <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(4)
    End Get
  End Property


  ''' <summary>
  ''' Parameter_FechaI is index 0 and Parameter_FechaF is index 1. Swapping parameter order in the
  ''' layout swaps these properties.
  ''' </summary>
  <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property Parameter_FechaI() As CrystalDecisions.Shared.IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(0)
    End Get
  End Property
  <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property Parameter_FechaF() As CrystalDecisions.Shared.IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(1)
    End Get
  End Property

End Class
'''<summary>
'''Caching class for the report RptFacturasPeriodoPP.
'''</summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedRptFacturasPeriodoPP
  Inherits Component
  Implements ICachedReport

  ''' <summary>
  ''' Method for creating a new report document instance for the RptFacturasPeriodoPP
  ''' report and setting up the document for caching.
  ''' </summary>
  Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport

    ' Each call returns a new document, so no report state is shared between callers.
    Dim doc As New RptFacturasPeriodoPP()

    ' Passes the designer site on so the document sits in the same container as this component.
    doc.Site = Me.Site

    Return doc

  End Function

  ''' <summary>
  ''' Specifies whether the report can be cached.
  ''' </summary>
  Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
    Get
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
      ' Must stay False while the layout has parameter fields. Assignments to this and the other
      ' properties here are ignored.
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

    ' Returning Nothing leaves keying to the cache manager's default.
    Dim key As String = Nothing

    Return key

  End Function

End Class
