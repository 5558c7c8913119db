''' <summary>
''' One invoice as it goes through GeneraFactura, GeneraXML, TimbrarXML_WS, LeeXML33/LeeXML40 and
''' the reprint: the header values, the CFDI data read back, and the file paths of each stage.
''' </summary>
Public Class FacturaSAT
	Public tipo_factura As Integer
	Public tipo_documento As Integer
	Public idfacturacion As Integer
	Public IdFacturaSat As Integer
	Public idcliente As Integer
	Public cliente As String
	Public cliente_cp As String
	Public regimen As String
	Public receptorRFC As String
	Public emisorRFC As String

	' folio_factura is text: the paths join it as serie_factura + folio_factura.
	Public serie_factura As String
	Public folio_factura As String
	Public fecha_factura As Date
	Public fechaHora As String
	Public versionXML As String
	Public versionXMLPrinter As String
	Public TipoComprobante As String
	Public comprobanteConcepto As String

	Public facturaTC As Decimal
	Public moneda As String
	Public iva As Decimal
	Public subtotal As Decimal
	Public total_factura As Decimal
	Public totalimpuestostrasladados As Decimal
	Public monto As Decimal
	Public impuesto As Decimal

	Public usoCFDI As String
	Public metod_pago As String
	Public forma_pago As String
	Public condicion As String
	Public condicion_pago As String
	Public cuenta_bancaria As String
	Public banco As String
	Public tipo_relacion As String
	Public UUIDRelacionados As List(Of String)

	Public sello As String
	Public CadOriginal As String
	Public certificado As String
	Public numCertificado As String
	Public cadena_xml As String
	Public uuid As String
	Public folio_fiscal As String
	Public SelloCFD As String
	Public leyendaComprobante As String

	Public archivo_CFD As String
	Public archivo_PDF As String
	Public archivo_timbrar As String
	Public archivo_errores As String
End Class
