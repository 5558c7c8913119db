Imports System.Xml.Serialization

''' <summary>
''' The CFDI 4.0 voucher as CrearXML40 serializes it: each property marked XmlAttribute becomes an
''' attribute of the same name, and the child elements follow in the order the schema gives them.
''' Every code here (FormaPago, Moneda, TipoDeComprobante...) is kept as the text stored in the
''' cfdi* tables.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4"), _
XmlRootAttribute([Namespace]:="http://www.sat.gob.mx/cfd/4", IsNullable:=False)> _
Public Class Comprobante

    ''' <summary>
    ''' Backing store for Descuento. It starts at 0 and is written only while
    ''' descuentoFieldSpecified is True, so a voucher that never sets Descuento carries no Descuento
    ''' attribute.
    ''' </summary>
    Private descuentoField As Decimal

    ''' <summary>
    ''' Starts False. Both the Descuento setter and DescuentoSpecified write this flag, and
    ''' XmlSerializer reads it through DescuentoSpecified to decide whether the attribute appears.
    ''' </summary>
    Private descuentoFieldSpecified As Boolean

    ''' <summary>
    ''' The attribute goes into the XMLSchema-instance namespace under the local name
    ''' schemaLocation, so it serializes as xsi:schemaLocation. The default pairs the cfd/4
    ''' namespace with its schema file, and setting Nothing here drops the attribute.
    ''' </summary>
    <XmlAttributeAttribute("schemaLocation", [Namespace]:="http://www.w3.org/2001/XMLSchema-instance")> _
    Public Property xsiSchemaLocation As String = "http://www.sat.gob.mx/cfd/4 http://www.sat.gob.mx/sitio_internet/cfd/4/cfdv40.xsd"

    ''' <summary>
    ''' XmlElement on an array writes one CfdiRelacionados element per entry straight under
    ''' Comprobante, with no wrapper, so two relation types give two sibling elements. Nothing or an
    ''' empty array writes none.
    ''' </summary>
    <XmlElementAttribute("CfdiRelacionados")> _
    Public Property CfdiRelacionados As ComprobanteCfdiRelacionados()

    ''' <summary>
    ''' Emisor and Receptor serialize as child elements named after the properties, and a Nothing
    ''' value leaves the element out instead of writing an empty one.
    ''' </summary>
    Public Property Emisor As ComprobanteEmisor

    Public Property Receptor As ComprobanteReceptor

    ''' <summary>
    ''' XmlArrayItem wraps the entries in one Conceptos element with a Concepto child per entry.
    ''' Unlike the XmlElement arrays, an empty but non-Nothing array still writes an empty Conceptos
    ''' element.
    ''' </summary>
    <XmlArrayItemAttribute("Concepto", IsNullable:=False)> _
    Public Property Conceptos As ComprobanteConcepto()

    ''' <summary>
    ''' Element properties are written in declaration order, so moving Impuestos above Conceptos
    ''' would change the output order.
    ''' </summary>
    Public Property Impuestos As ComprobanteImpuestos

    ''' <summary>
    ''' Defaults to "4.0", so every new Comprobante states a version matching the cfd/4 namespace
    ''' without the caller setting it.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Version As String = "4.0"

    <XmlAttributeAttribute()> _
    Public Property Serie As String

    <XmlAttributeAttribute()> _
    Public Property Folio As String

    ''' <summary>
    ''' Fecha is a String, so XmlSerializer writes exactly the text the caller formats, and no date
    ''' conversion happens here.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Fecha As String

    <XmlAttributeAttribute()> _
    Public Property Sello As String

    ''' <summary>
    ''' FormaPago and MetodoPago are written only while their Specified flags are True and they
    ''' hold a value; the callers set both flags themselves.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property FormaPago As String

    <XmlIgnoreAttribute()> _
    Public Property FormaPagoSpecified As Boolean

    ''' <summary>
    ''' Like Sello, NoCertificado and Certificado are plain strings. While one is Nothing its
    ''' attribute is omitted, but an empty string writes an empty attribute.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property NoCertificado As String

    <XmlAttributeAttribute()> _
    Public Property Certificado As String

    <XmlAttributeAttribute()> _
    Public Property CondicionesDePago As String

    ''' <summary>
    ''' SubTotal has no Specified companion, so it is always written, even as 0. The decimal's scale
    ''' is kept, so 1500.50D appears as 1500.50 and 1500D as 1500.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property SubTotal As Decimal

    ''' <summary>
    ''' Setting Descuento to 0 still marks it specified, so an explicit zero writes Descuento="0".
    ''' Only DescuentoSpecified = False removes it.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Descuento() As Decimal
        Get
            Return Me.descuentoField
        End Get
        Set(ByVal value As Decimal)
            ' Setting a value marks it specified, as in ComprobanteImpuestosTraslado.
            Me.descuentoFieldSpecified = True
            Me.descuentoField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML, while XmlSerializer still consults it
    ''' through the Descuento plus Specified naming pattern. Assigning False after the value drops
    ''' the attribute but keeps the stored amount.
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property DescuentoSpecified() As Boolean
        Get
            Return Me.descuentoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.descuentoFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Moneda As String

    ''' <summary>
    ''' TipoCambio is written only while TipoCambioSpecified is True; setting the rate does not
    ''' change the flag, so a rate of 1 set after the flag is cleared stays out of the XML.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property TipoCambio As Decimal

    <XmlIgnoreAttribute()> _
    Public Property TipoCambioSpecified As Boolean

    ''' <summary>
    ''' Total is always written like SubTotal. Nothing here checks it against SubTotal, Descuento or
    ''' the tax totals, so any agreement between them comes from the caller.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Total As Decimal

    <XmlAttributeAttribute()> _
    Public Property TipoDeComprobante As String

    <XmlAttributeAttribute()> _
    Public Property Exportacion As String

    <XmlAttributeAttribute()> _
    Public Property MetodoPago As String

    <XmlIgnoreAttribute()> _
    Public Property MetodoPagoSpecified As Boolean

    <XmlAttributeAttribute()> _
    Public Property LugarExpedicion As String
End Class

''' <summary>
''' One group of related vouchers sharing a single TipoRelacion. Each CfdiRelacionado entry becomes
''' its own child element with no wrapper.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteCfdiRelacionados

    <XmlElementAttribute("CfdiRelacionado")> _
    Public Property CfdiRelacionado As ComprobanteCfdiRelacionadosCfdiRelacionado()

    <XmlAttributeAttribute()> _
    Public Property TipoRelacion As String
End Class

''' <summary>
''' Carries only the UUID attribute of one related voucher.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteCfdiRelacionadosCfdiRelacionado

    <XmlAttributeAttribute()> _
    Public Property UUID As String
End Class

''' <summary>
''' Issuer data. All three attributes are strings, so any one left as Nothing is dropped from the
''' Emisor element.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteEmisor

    <XmlAttributeAttribute()> _
    Public Property Rfc As String

    <XmlAttributeAttribute()> _
    Public Property Nombre As String

    <XmlAttributeAttribute()> _
    Public Property RegimenFiscal As String
End Class

''' <summary>
''' Receptor data. DomicilioFiscalReceptor, RegimenFiscalReceptor and UsoCFDI are written as given,
''' with no check against any catalogue here.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteReceptor

    <XmlAttributeAttribute()> _
    Public Property Rfc As String

    <XmlAttributeAttribute()> _
    Public Property Nombre As String

    <XmlAttributeAttribute()> _
    Public Property DomicilioFiscalReceptor As String

    <XmlAttributeAttribute()> _
    Public Property RegimenFiscalReceptor As String

    <XmlAttributeAttribute()> _
    Public Property UsoCFDI As String
End Class

''' <summary>
''' One Concepto: Impuestos comes before CuentaPredial, as the schema orders them. An empty
''' CuentaPredial array writes no element.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteConcepto

    ''' <summary>
    ''' Impuestos is written as a child element, and Nothing leaves the concept without a tax node.
    ''' </summary>
    Public Property Impuestos As ComprobanteConceptoImpuestos

    <XmlElementAttribute("CuentaPredial")> _
    Public Property CuentaPredial As ComprobanteConceptoCuentaPredial()

    <XmlAttributeAttribute()> _
    Public Property ClaveProdServ As String

    <XmlAttributeAttribute()> _
    Public Property NoIdentificacion As String

    ''' <summary>
    ''' Cantidad, ValorUnitario and Importe have no flags and are always written. No code here
    ''' multiplies Cantidad by ValorUnitario, so 2 at 750.00 gives Importe 1500.00 only if the
    ''' caller stores it.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Cantidad As Decimal

    <XmlAttributeAttribute()> _
    Public Property ClaveUnidad As String

    <XmlAttributeAttribute()> _
    Public Property Unidad As String

    <XmlAttributeAttribute()> _
    Public Property Descripcion As String

    <XmlAttributeAttribute()> _
    Public Property ValorUnitario As Decimal

    <XmlAttributeAttribute()> _
    Public Property Importe As Decimal

    <XmlAttributeAttribute()> _
    Public Property ObjetoImp As String
End Class

''' <summary>
''' Both lists use XmlArrayItem, so Traslados writes a Traslados wrapper with Traslado children, and
''' Retenciones does the same. Nothing omits the wrapper, while an empty array writes it empty.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteConceptoImpuestos

    <XmlArrayItemAttribute("Traslado", IsNullable:=False)> _
    Public Property Traslados As ComprobanteConceptoImpuestosTraslado()

    <XmlArrayItemAttribute("Retencion", IsNullable:=False)> _
    Public Property Retenciones As ComprobanteConceptoImpuestosRetencion()
End Class

''' <summary>
''' A concept's Traslado: TasaOCuota and Importe are optional in the schema (factor Exento) and
''' are marked specified when set, like the header's ComprobanteImpuestosTraslado.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteConceptoImpuestosTraslado

    ''' <summary>
    ''' Backing fields start at 0 with their flags False. A Traslado whose TasaOCuota and Importe
    ''' are never assigned therefore serializes only Base, Impuesto and TipoFactor.
    ''' </summary>
    Private tasaOCuotaField As Decimal

    Private tasaOCuotaFieldSpecified As Boolean

    Private importeField As Decimal

    Private importeFieldSpecified As Boolean

    ''' <summary>
    ''' Base has no flag and is always written, even for an exempt line.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Base As Decimal

    <XmlAttributeAttribute()> _
    Public Property Impuesto As String

    <XmlAttributeAttribute()> _
    Public Property TipoFactor As String

    ''' <summary>
    ''' Assigning 0 still sets the flag, so TasaOCuota="0" appears. To drop it, the caller clears
    ''' TasaOCuotaSpecified after the last assignment, because any later assignment sets the flag
    ''' True again.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property TasaOCuota() As Decimal
        Get
            Return Me.tasaOCuotaField
        End Get
        Set(ByVal value As Decimal)
            Me.tasaOCuotaFieldSpecified = True
            Me.tasaOCuotaField = value
        End Set
    End Property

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

''' <summary>
''' Unlike the concept's Traslado, no attribute here has a Specified flag, so TasaOCuota and Importe
''' are always written and show 0 when unset.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteConceptoImpuestosRetencion

    <XmlAttributeAttribute()> _
    Public Property Base As Decimal

    <XmlAttributeAttribute()> _
    Public Property Impuesto As String

    <XmlAttributeAttribute()> _
    Public Property TipoFactor As String

    <XmlAttributeAttribute()> _
    Public Property TasaOCuota As Decimal

    <XmlAttributeAttribute()> _
    Public Property Importe As Decimal
End Class

''' <summary>
''' Holds one Numero. The concept's XmlElement array writes one CuentaPredial element per entry.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteConceptoCuentaPredial

    <XmlAttributeAttribute()> _
    Public Property Numero As String
End Class

''' <summary>
''' The voucher's tax summary: Retenciones before Traslados, as the schema orders them. Both
''' totals are marked specified when set, so an unset total stays out of the XML.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteImpuestos

    Private totalImpuestosRetenidosField As Decimal

    Private totalImpuestosRetenidosFieldSpecified As Boolean

    Private totalImpuestosTrasladadosField As Decimal

    Private totalImpuestosTrasladadosFieldSpecified As Boolean

    ''' <summary>
    ''' An empty but non-Nothing array still writes an empty Retenciones or Traslados wrapper, so a
    ''' voucher without retentions needs Nothing here to avoid an empty element.
    ''' </summary>
    <XmlArrayItemAttribute("Retencion", IsNullable:=False)> _
    Public Property Retenciones As ComprobanteImpuestosRetencion()

    <XmlArrayItemAttribute("Traslado", IsNullable:=False)> _
    Public Property Traslados As ComprobanteImpuestosTraslado()

    <XmlAttributeAttribute()> _
    Public Property TotalImpuestosRetenidos() As Decimal
        Get
            Return Me.totalImpuestosRetenidosField
        End Get
        Set(ByVal value As Decimal)
            Me.totalImpuestosRetenidosFieldSpecified = True
            Me.totalImpuestosRetenidosField = value
        End Set
    End Property

    ''' <summary>
    ''' Clearing this flag after the total is set removes TotalImpuestosRetenidos from the XML but
    ''' keeps the stored amount. The next assignment sets it True again.
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property TotalImpuestosRetenidosSpecified() As Boolean
        Get
            Return Me.totalImpuestosRetenidosFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.totalImpuestosRetenidosFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property TotalImpuestosTrasladados() As Decimal
        Get
            Return Me.totalImpuestosTrasladadosField
        End Get
        Set(ByVal value As Decimal)
            Me.totalImpuestosTrasladadosFieldSpecified = True
            Me.totalImpuestosTrasladadosField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property TotalImpuestosTrasladadosSpecified() As Boolean
        Get
            Return Me.totalImpuestosTrasladadosFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.totalImpuestosTrasladadosFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' A summary retention carries only Impuesto and Importe, with no Base or rate. Importe has no flag
''' and is always written.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/cfd/4")> _
Public Class ComprobanteImpuestosRetencion

    <XmlAttributeAttribute()> _
    Public Property Impuesto As String

    <XmlAttributeAttribute()> _
    Public Property Importe As Decimal
End Class
