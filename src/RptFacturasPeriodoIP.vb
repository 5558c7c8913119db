Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Typed wrapper over the layout RptFacturasPeriodoIP.rpt, named by ResourceName.
''' </summary>
Public Class RptFacturasPeriodoIP
  Inherits ReportClass

  Public Sub New()
  End Sub

  Public Overrides Property ResourceName() As String
    Get
      Return "RptFacturasPeriodoIP.rpt"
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
      Return "Arrendamiento.RptFacturasPeriodoIP.rpt"
    End Get
    Set(ByVal value As String)
      ' Do nothing
    End Set
  End Property

End Class
