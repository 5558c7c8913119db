' Holds one transferred-tax entry of a CFD 4 voucher's tax section in the shape XmlSerializer
' reads and writes. Each public property maps to one XML attribute. TasaOCuota and Importe are
' optional. Each has a companion Boolean that the serializer checks before writing the attribute.
Imports System.Xml.Serialization

<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute([Namespace]:="http://www.sat.gob.mx/cfd/4", AnonymousType:=True)> _
Public Class ComprobanteImpuestosTraslado

    Private baseField As Decimal

    Private impuestoField As String

    Private tipoFactorField As String

    Private tasaOCuotaField As Decimal

    ''' <summary>
    ''' Decimal has no empty value, so this flag records whether TasaOCuota was given; when it is
    ''' False the serializer leaves the attribute out.
    ''' </summary>
    Private tasaOCuotaFieldSpecified As Boolean

    Private importeField As Decimal

    Private importeFieldSpecified As Boolean

    <XmlAttributeAttribute()> _
    Public Property Base() As Decimal
        Get
            Return Me.baseField
        End Get
        Set(ByVal value As Decimal)
            Me.baseField = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Impuesto() As String
        Get
            Return Me.impuestoField
        End Get
        Set(ByVal value As String)
            Me.impuestoField = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property TipoFactor() As String
        Get
            Return Me.tipoFactorField
        End Get
        Set(ByVal value As String)
            Me.tipoFactorField = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property TasaOCuota() As Decimal
        Get
            Return Me.tasaOCuotaField
        End Get
        Set(ByVal value As Decimal)
            ' Setting the rate marks it present, so even an explicit 0 is written as
            ' TasaOCuota="0". Setting TasaOCuotaSpecified to False afterwards drops it again.
            Me.tasaOCuotaFieldSpecified = True
            Me.tasaOCuotaField = value
        End Set
    End Property

    ''' <summary>
    ''' Kept out of the XML itself. The serializer matches the "&lt;Name&gt;Specified" naming
    ''' pattern to decide whether TasaOCuota is emitted, and sets this flag to True when it reads
    ''' the attribute.
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property TasaOCuotaSpecified() As Boolean
        Get
            Return Me.tasaOCuotaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tasaOCuotaFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Importe() As Decimal
        Get
            Return Me.importeField
        End Get
        Set(ByVal value As Decimal)
            ' Same rule as TasaOCuota: any assignment, including 0, makes Importe appear in the
            ' output until ImporteSpecified is cleared.
            Me.importeFieldSpecified = True
            Me.importeField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property ImporteSpecified() As Boolean
        Get
            Return Me.importeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.importeFieldSpecified = value
        End Set
    End Property
End Class
