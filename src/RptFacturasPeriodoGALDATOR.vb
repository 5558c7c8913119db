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
''' Typed wrapper over the embedded layout RptFacturasPeriodoGALDATOR.rpt. Its members reach sections
''' and parameters by position, so they follow that layout's order.
''' </summary>
Public Class RptFacturasPeriodoGALDATOR
  Inherits ReportClass

  Public Sub New()
  End Sub

  Public Overrides Property ResourceName() As String
    Get
      ' Must equal the embedded resource's file name. If the .rpt is renamed and this is not, the
      ' layout cannot be loaded.
      Return "RptFacturasPeriodoGALDATOR.rpt"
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
      ' Root namespace plus ResourceName, as in "Arrendamiento" + "." +
      ' "RptFacturasPeriodoGALDATOR.rpt". Keep the two in step.
      Return "Arrendamiento.RptFacturasPeriodoGALDATOR.rpt"
    End Get
    Set(ByVal value As String)
      ' Do nothing
    End Set
  End Property

  ''' <summary>
  ''' Hidden from the property grid and from designer serialization, because the value is read live
  ''' from the loaded layout.
  ''' </summary>
  <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      ' Sections(0) through Sections(4) are positional. Inserting or removing a section in the
      ' layout shifts what each property returns.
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


  <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property Parameter_FechaI() As CrystalDecisions.Shared.IParameterField
    Get
      ' First parameter field in the layout's order. Reordering the parameters in the .rpt swaps
      ' what Parameter_FechaI and Parameter_FechaF return.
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
'''Caching class for the report RptFacturasPeriodoGALDATOR.
'''</summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedRptFacturasPeriodoGALDATOR
  Inherits Component
  Implements ICachedReport

  ''' <summary>
  ''' Method for creating a new report document instance for the RptFacturasPeriodoGALDATOR
  ''' report and setting up the document for caching.
  ''' </summary>
  Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport

    ' A fresh document per call, with this component's site handed on.
    Dim doc As New RptFacturasPeriodoGALDATOR()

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
      ' False because the layout has parameter fields. Every setter in this class discards its
      ' value.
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

    ' Nothing selects the cache manager's default keying.
    Dim key As String = Nothing

    Return key

  End Function

End Class
