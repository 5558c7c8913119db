' Builds an XML invoice document for one serie/folio pair by reading the header, related UUIDs,
' issuer, receiver, line items and tax totals from cfdi tables, all on the caller's transaction.
' The filled Comprobante is written to disk and run through an XSLT to get the original chain.
' That chain is sealed with the key files listed in TbaParametrosCer, and the document is written
' again with the seal and certificate. Output paths are built from Tbaparametros and the two RFCs,
' kept on facturaSAT and saved to TbaFacturasSAT, while the chain and seal go to
' TbaFacturasSATCertificado. The paths must exist before the first write, and the chain must be
' taken from that write before sealing.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports MailKit
Imports MailKit.Net
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MimeKit
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions
Imports CrystalDecisions.Shared


Partial Public Class Arrendamiento

    ''' <summary>
    ''' Every command is bound to Transaccion, so the database changes commit or roll back with the
    ''' caller, while the two file writes stay on disk either way. Because cmd is passed ByRef and
    ''' reassigned at each step, the caller's variable ends up holding the last UPDATE. The function
    ''' has no declared return type, so callers get the result as Object.
    ''' </summary>
    Public Function GeneraXML(facturaSAT As FacturaSAT, ByRef Transaccion As SqlTransaction, ByRef cmd As SqlCommand)

        Dim Comprobante As New Comprobante
        ' ISNULL turns missing FormaPago, CondicionesDePago and MetodoPago into empty strings,
        ' Descuento into 0 and TipoCambio into 1, so the checks below compare against those
        ' defaults instead of DBNull. Only the first matching row is read. With no row,
        ' Comprobante keeps its default values and the method carries on.
        cmd = New SqlCommand(" Select Version, Serie, Folio, Fecha, isnull(FormaPago,'') as FormaPago, NoCertificado, isnull(CondicionesDePago,'') as CondicionesDePago , Subtotal, isnull(Descuento,0) as  Descuento, Moneda, isnull(TipoCambio,1) as TipoCambio, Total, TipoComprobante, isnull(MetodoPago,'')  as MetodoPago, LugarExpedicion from cfdiComprobante  WHERE Serie = @Serie AND Folio = @Folio", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
        cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)


        Using data As SqlDataReader = cmd.ExecuteReader
            If data.HasRows Then

                data.Read()
                Comprobante.Version = data("Version")
                Comprobante.Exportacion = "01"
                Comprobante.Serie = data("Serie")
                Comprobante.Folio = data("Folio")
                facturaSAT.fecha_factura = data("Fecha")
                ' fecha_factura keeps the value as a date on facturaSAT, and the text form carries
                ' a literal T between date and time, with no offset or fractional seconds.
                Comprobante.Fecha = facturaSAT.fecha_factura.ToString("yyyy-MM-ddTHH:mm:ss")
                If data("FormaPago") <> String.Empty Then Comprobante.FormaPago = data("FormaPago")
                If data("MetodoPago") <> String.Empty Then Comprobante.MetodoPago = data("MetodoPago")
                ' Both flags are set True even when the matching column was empty and the property
                ' was left unassigned above.
                Comprobante.FormaPagoSpecified = True
                Comprobante.MetodoPagoSpecified = True
                Comprobante.NoCertificado = data("NoCertificado")
                If data("CondicionesDePago") <> String.Empty Then Comprobante.CondicionesDePago = data("CondicionesDePago")
                ' Format pads to two decimals, so a Subtotal of 1234.5 becomes "1234.50". The
                ' leading # signs add no padding, so 7 gives "7.00".
                Comprobante.SubTotal = Format(CDbl(data("Subtotal")), "###0.00")
                ' A zero discount leaves Descuento unset rather than writing 0.
                If data("Descuento") > 0 Then Comprobante.Descuento = CDec(data("Descuento"))
                Comprobante.Moneda = data("Moneda")
                ' When the rate equals TIPO_CAMBIO_DEFAULT it is marked not specified and the raw
                ' value is kept. Any other rate is marked specified and formatted to four
                ' decimals, so 17.25 becomes "17.2500".
                If data("TipoCambio") = TIPO_CAMBIO_DEFAULT Then Comprobante.TipoCambioSpecified = False : Comprobante.TipoCambio = data("TipoCambio") Else Comprobante.TipoCambioSpecified = True : Comprobante.TipoCambio = Format(data("TipoCambio"), "##0.0000")
                Comprobante.Total = Format(CDbl(data("Total")), "###0.00")
                Comprobante.TipoDeComprobante = data("TipoComprobante")
                Comprobante.LugarExpedicion = data("LugarExpedicion")
            End If
        End Using

        'Relacionados
        Dim Relacionados = New List(Of ComprobanteCfdiRelacionados)
        Dim Relacionado = New ComprobanteCfdiRelacionados
        ' One ComprobanteCfdiRelacionados is built per TipoRelacion row. If there are none,
        ' CfdiRelacionados is never assigned and stays Nothing.
        cmd = New SqlCommand("select TipoRelacion from cfdiRelacionados WHERE Serie = @Serie AND Folio = @Folio", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
        cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
        Using data As SqlDataReader = cmd.ExecuteReader
            If data.HasRows Then
                While data.Read()
                    Relacionado = New ComprobanteCfdiRelacionados
                    Relacionado.TipoRelacion = data("TipoRelacion")

                    'Relacionados
                    Dim UUIDsRelacionados = New List(Of ComprobanteCfdiRelacionadosCfdiRelacionado)
                    Dim UUIDRelacionado = New ComprobanteCfdiRelacionadosCfdiRelacionado
                    ' The UUID query filters only by Serie and Folio, so each TipoRelacion row
                    ' receives the full list of related UUIDs for the invoice. A new list per
                    ' outer row keeps the groups from sharing one array.
                    cmd = New SqlCommand("select uuid as UUID_Relacionado from cfdiRelacionado WHERE Serie = @Serie AND Folio = @Folio", conexion)
                    cmd.Transaction = Transaccion
                    cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
                    cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
                    Using data2 As SqlDataReader = cmd.ExecuteReader
                        If data2.HasRows Then
                            While data2.Read()
                                UUIDRelacionado = New ComprobanteCfdiRelacionadosCfdiRelacionado
                                UUIDRelacionado.UUID = data2("UUID_Relacionado")
                                UUIDsRelacionados.Add(UUIDRelacionado)
                            End While
                            ' CfdiRelacionado is left unset when the invoice has no UUID rows.
                            Relacionado.CfdiRelacionado = UUIDsRelacionados.ToArray()
                        End If
                    End Using


                    Relacionados.Add(Relacionado)
                End While
                Comprobante.CfdiRelacionados = Relacionados.ToArray()
            End If
        End Using

        Dim Emisor As New ComprobanteEmisor
        ' Issuer data comes from the first cfdiEmisor row. With no row, Emisor is still attached,
        ' with empty fields.
        cmd = New SqlCommand("Select RFC, Nombre, RegimenFiscal  From cfdiEmisor WHERE Serie = @Serie AND Folio = @Folio", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
        cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
        Using data As SqlDataReader = cmd.ExecuteReader
            If data.HasRows Then
                data.Read()
                Emisor.Rfc = data("RFC")
                Emisor.Nombre = data("Nombre")
                Emisor.RegimenFiscal = data("RegimenFiscal")
            End If
        End Using
        Comprobante.Emisor = Emisor

        Dim Receptor As New ComprobanteReceptor
        ' The stored receiver RFC is refreshed from TbaCliente by IdCliente before it is read.
        ' This way the XML and the file names below use the client's current RFC rather than
        ' whatever cfdiReceptor held before.
        cmd = New SqlCommand(" UPDATE cfdiReceptor SET RFC = (SELECT RFC FROM TbaCliente WHERE IdCliente = cfdiReceptor.IdCliente) WHERE Serie = @Serie AND Folio = @Folio", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
        cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
        cmd.ExecuteNonQuery()

        cmd = New SqlCommand(" Select RFC, Nombre, UsoCFDI, RegimenFiscalReceptor, DomicilioFiscalReceptor From cfdiReceptor WHERE Serie = @Serie AND Folio = @Folio", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
        cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
        Using data As SqlDataReader = cmd.ExecuteReader
            If data.HasRows Then
                data.Read()
                ' The RFC is trimmed and every hyphen is removed, so " AB-12 " becomes "AB12".
                Receptor.Rfc = Replace(Trim(data("RFC")), "-", "")
                Receptor.Nombre = data("Nombre")
                Receptor.UsoCFDI = data("UsoCFDI")
                Receptor.RegimenFiscalReceptor = data("RegimenFiscalReceptor")
                Receptor.DomicilioFiscalReceptor = data("DomicilioFiscalReceptor")
            End If
        End Using
        Comprobante.Receptor = Receptor

        'Conceptos
        Dim Conceptos = New List(Of ComprobanteConcepto)
        ' With tipo_factura 1, each concept gets one transfer, two withholdings and an optional
        ' predial account. With tipo 2 it gets only the transfer. Any other value leaves
        ' Comprobante.Conceptos unassigned.
        If facturaSAT.tipo_factura = 1 Then

            ' ClaveProdServ defaults to '01010101' and Cantidad to 1 when NULL, and ClaveCatastral
            ' is returned under the alias CuentaPredial. Ordering by IdConcepto keeps the concepts
            ' in their stored order.
            cmd = New SqlCommand("Select isnull(ClaveProdServ,'01010101') as ClaveProdServ , isnull(LTRIM(RTRIM(NoIdentificacion)),'')
									AS NoIdentificacion, ISNULL(Cantidad,1) as Cantidad, ClaveUnidad, isnull(Unidad,'') as Unidad,
									Descripcion, ValorUnitario, Importe, TasaOCuota1,Importe1, isnull(ClaveCatastral,'') as CuentaPredial,
									Importe3, TasaoCuota3, Importe3,Importe4, TasaoCuota4, Importe4
								From cfdiConceptos  Where Serie = @Serie and Folio = @Folio order by IdConcepto", conexion)
            cmd.Transaction = Transaccion

            cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
            Dim Concepto As ComprobanteConcepto

            Using Data As SqlDataReader = cmd.ExecuteReader
                If Data.HasRows Then
                    Do While Data.Read
                        Concepto = New ComprobanteConcepto
                        ' Quantity is rounded to three decimals and then padded, so 2.5 becomes
                        ' "2.500". Math.Round rounds half to even by default, so a Decimal 1.0005
                        ' becomes 1.000, not 1.001.
                        Concepto.Cantidad = Format(Math.Round(Data("Cantidad"), 3), "###0.000")
                        Concepto.ClaveProdServ = Data("ClaveProdServ")
                        Concepto.ClaveUnidad = Data("ClaveUnidad")
                        Concepto.Descripcion = Data("Descripcion")
                        Concepto.Importe = Format(Math.Round(Data("Importe"), 2), "###0.00")
                        If Not Data("NoIdentificacion") = String.Empty Then Concepto.NoIdentificacion = Data("NoIdentificacion")
                        If Data("Unidad") <> String.Empty Then Concepto.Unidad = Data("Unidad")
                        ' ValorUnitario is formatted to four decimals without a prior Math.Round,
                        ' so 12.5 becomes "12.5000".
                        Concepto.ValorUnitario = Format(Data("ValorUnitario"), "###0.0000")
                        ' ObjetoImp is the fixed code "02" for every concept, whatever the tax
                        ' columns hold.
                        Concepto.ObjetoImp = "02"
                        'Impuestos

                        Dim Impuestos As New ComprobanteConceptoImpuestos
                        Dim Traslados = New List(Of ComprobanteConceptoImpuestosTraslado)

                        'Traslado
                        Dim Traslado As New ComprobanteConceptoImpuestosTraslado
                        ' The transfer base is the same rounded Importe as the concept. Importe1
                        ' and TasaOCuota1 pass through as read, with the fixed code "002" and the
                        ' factor "Tasa".
                        Traslado.Base = Format(Math.Round(Data("Importe"), 2), "###0.00")
                        Traslado.Importe = Data("Importe1")
                        Traslado.Impuesto = "002"
                        Traslado.TasaOCuota = Data("TasaOCuota1")
                        Traslado.TipoFactor = "Tasa"
                        Traslados.Add(Traslado)

                        'Retenciones
                        Dim Retenciones = New List(Of ComprobanteConceptoImpuestosRetencion)
                        'Retencion 3

                        Dim Retencion As New ComprobanteConceptoImpuestosRetencion

                        ' Both withholdings also use the concept's rounded Importe as Base. This
                        ' one takes Importe3 and TasaoCuota3 with code "001". Both are added even
                        ' when their amounts are zero.
                        Retencion.Base = Format(Math.Round(Data("Importe"), 2), "###0.00")
                        Retencion.Importe = Data("Importe3")
                        Retencion.Impuesto = "001"
                        Retencion.TasaOCuota = Data("TasaOCuota3")
                        Retencion.TipoFactor = "Tasa"
                        Retenciones.Add(Retencion)

                        'Retencion 4

                        Retencion = New ComprobanteConceptoImpuestosRetencion
                        ' The second withholding reads the columns ending in 4 and uses code
                        ' "002", the same code as the transfer.
                        Retencion.Base = Format(Math.Round(Data("Importe"), 2), "###0.00")
                        Retencion.Importe = Data("Importe4")
                        Retencion.Impuesto = "002"
                        Retencion.TasaOCuota = Data("TasaOCuota4")
                        Retencion.TipoFactor = "Tasa"
                        Retenciones.Add(Retencion)

                        Dim CuentaPredial = New List(Of ComprobanteConceptoCuentaPredial)
                        ' When ClaveCatastral was NULL the alias arrives as an empty string, and
                        ' the concept gets an empty CuentaPredial array rather than Nothing.
                        If Data("CuentaPredial") <> String.Empty Then
                            Dim Cuenta = New ComprobanteConceptoCuentaPredial
                            Cuenta.Numero = Data("CuentaPredial")
                            CuentaPredial.Add(Cuenta)
                        End If
                        Concepto.CuentaPredial = CuentaPredial.ToArray()
                        Impuestos.Retenciones = Retenciones.ToArray()
                        Impuestos.Traslados = Traslados.ToArray()
                        Concepto.Impuestos = Impuestos
                        Conceptos.Add(Concepto)
                    Loop
                End If
            End Using
            ' If the query returned no rows, Conceptos is set to an empty array.
            Comprobante.Conceptos = Conceptos.ToArray()

        ElseIf facturaSAT.tipo_factura = 2 Then

            ' Same query as for tipo 1, minus the withholding and ClaveCatastral columns.
            cmd = New SqlCommand("Select isnull(ClaveProdServ,'01010101') as ClaveProdServ , isnull(LTRIM(RTRIM(NoIdentificacion)),'')
										AS NoIdentificacion, ISNULL(Cantidad,1) as Cantidad, ClaveUnidad, isnull(Unidad,'') as Unidad,
										Descripcion, ValorUnitario, Importe, TasaOCuota1,Importe1 
									From cfdiConceptos  
									Where Folio = @Folio and Serie = @Serie 
									order by IdConcepto", conexion)
            cmd.Transaction = Transaccion
            cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
            Dim Concepto As ComprobanteConcepto

            Using Data As SqlDataReader = cmd.ExecuteReader
                If Data.HasRows Then
                    Do While Data.Read
                        Concepto = New ComprobanteConcepto
                        Concepto.Cantidad = Format(Math.Round(Data("Cantidad"), 3), "###0.000")
                        Concepto.ClaveProdServ = Data("ClaveProdServ")
                        Concepto.ClaveUnidad = Data("ClaveUnidad")
                        Concepto.Descripcion = Data("Descripcion")
                        Concepto.Importe = Format(Math.Round(Data("Importe"), 2), "###0.00")
                        If Not Data("NoIdentificacion") = String.Empty Then Concepto.NoIdentificacion = Data("NoIdentificacion")
                        If Data("Unidad") <> String.Empty Then Concepto.Unidad = Data("Unidad")
                        Concepto.ValorUnitario = Format(Data("ValorUnitario"), "###0.0000")
                        Concepto.ObjetoImp = "02"


                        'Impuestos
                        Dim Impuestos As New ComprobanteConceptoImpuestos
                        Dim Traslados = New List(Of ComprobanteConceptoImpuestosTraslado)

                        'Traslado
                        Dim Traslado As New ComprobanteConceptoImpuestosTraslado
                        Traslado.Base = Format(Math.Round(Data("Importe"), 2), "###0.00")
                        Traslado.Importe = Data("Importe1")
                        Traslado.Impuesto = "002"
                        Traslado.TasaOCuota = Data("TasaOCuota1")
                        Traslado.TipoFactor = "Tasa"
                        Traslados.Add(Traslado)
                        ' No Retenciones array is assigned in this branch, so it stays Nothing for
                        ' tipo 2 concepts.
                        Impuestos.Traslados = Traslados.ToArray()
                        Concepto.Impuestos = Impuestos
                        Conceptos.Add(Concepto)
                    Loop
                End If
            End Using
            Comprobante.Conceptos = Conceptos.ToArray()

        End If
        'Impuestos

        Dim ImpuestosComprobante As New ComprobanteImpuestos
        ' The header transferred total is set only when it is positive, rounded to two decimals. A
        ' zero value or a missing row leaves it unset.
        cmd = New SqlCommand(" Select isnull(TotalImpuestosTrasladados,0) as TotalImpuestosTrasladados From cfdiTotalImpuestosTrasladados WHERE Serie = @Serie And Folio = @Folio", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
        cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
        Using data As SqlDataReader = cmd.ExecuteReader
            If data.HasRows Then
                data.Read()
                If data("TotalImpuestosTrasladados") > 0 Then ImpuestosComprobante.TotalImpuestosTrasladados = Format(Math.Round(data("TotalImpuestosTrasladados"), 2), "###0.00")
            End If
        End Using

        Comprobante.Impuestos = ImpuestosComprobante

        If facturaSAT.tipo_factura = 1 Then

            ' For tipo 1, both header totals are recomputed as sums over the detail tables, and
            ' the transfer sum overwrites the value set from cfdiTotalImpuestosTrasladados just
            ' above. Read is called without checking HasRows because an aggregate query without
            ' GROUP BY returns exactly one row.
            cmd = New SqlCommand("Select Sum(Importe) as Retencion from cfdiRetenciones where folio = @Folio and Serie = @Serie", conexion)
            cmd.Transaction = Transaccion
            cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
            Using Data As SqlDataReader = cmd.ExecuteReader
                Data.Read()
                Comprobante.Impuestos.TotalImpuestosRetenidos = Data("Retencion")
            End Using

            cmd = New SqlCommand("Select Sum(Importe) as Traslado FROM cfdiTraslados where folio = @Folio and Serie = @Serie", conexion)
            cmd.Transaction = Transaccion
            cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
            Using Data As SqlDataReader = cmd.ExecuteReader
                Data.Read()
                Comprobante.Impuestos.TotalImpuestosTrasladados = Data("Traslado")
            End Using


            'Retenciones
            Dim Retenciones = New List(Of ComprobanteImpuestosRetencion)
            ' Each withholding row keeps Importe and Impuesto as read, with no per-row rounding.
            cmd = New SqlCommand("Select Importe, Impuesto From cfdiRetenciones where folio = @Folio and serie = @Serie", conexion)
            cmd.Transaction = Transaccion
            cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
            Dim Retencion As ComprobanteImpuestosRetencion
            Using Data As SqlDataReader = cmd.ExecuteReader
                If Data.HasRows Then
                    Do While Data.Read
                        Retencion = New ComprobanteImpuestosRetencion
                        Retencion.Importe = Data("Importe")
                        Retencion.Impuesto = Data("Impuesto")
                        Retenciones.Add(Retencion)
                    Loop
                End If
            End Using
            Comprobante.Impuestos.Retenciones = Retenciones.ToArray()

        End If

        Dim TrasladosComprobante = New List(Of ComprobanteImpuestosTraslado)
        ' This runs for every tipo_factura, so the header transfers are filled even when no
        ' concepts were built.
        cmd = New SqlCommand("Select Impuesto, TipoFactor, TasaOCuota, Importe, Base From cfdiTraslados WHERE Serie = @Serie And Folio = @Folio", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
        cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
        Dim TrasladoComprobante As ComprobanteImpuestosTraslado
        Using Data As SqlDataReader = cmd.ExecuteReader
            If Data.HasRows Then
                Do While Data.Read
                    TrasladoComprobante = New ComprobanteImpuestosTraslado
                    TrasladoComprobante.Importe = Data("Importe")
                    TrasladoComprobante.TipoFactor = Data("TipoFactor")
                    ' TasaOCuota is padded to six decimals, so 0.08 becomes "0.080000", and Base
                    ' is padded to two.
                    TrasladoComprobante.TasaOCuota = Format(CDec(Data("TasaOCuota")), "###0.000000")
                    TrasladoComprobante.Impuesto = Data("Impuesto")
                    TrasladoComprobante.Base = Format(CDec(Data("Base")), "###0.00")
                    TrasladosComprobante.Add(TrasladoComprobante)
                Loop
            End If
        End Using
        Comprobante.Impuestos.Traslados = TrasladosComprobante.ToArray()

        ' Expects at least one Tbaparametros row. Read is not checked, so with no row the first
        ' column access throws. LeyendaDocumento falls back to the fixed legend when NULL.
        cmd = New SqlCommand(" Select RutaCFD,RutaPDF, RutaCFDI, RutaErrores,RFC , ISNULL(LeyendaDocumento, 'Este Documento es una representación impresa de un CFDI') as LeyendaDocumento  from Tbaparametros", conexion)
        cmd.Transaction = Transaccion
        Using data As SqlDataReader = cmd.ExecuteReader
            data.Read()
            ' Each path starts as folder, issuer RFC in upper case, "_", serie, folio and "_"; the
            ' receiver part and the extension are appended below. The issuer RFC is neither
            ' trimmed nor stripped of hyphens. With RutaCFD "C:\CFD\", RFC "abc", serie "A" and
            ' folio "15", the result is "C:\CFD\ABC_A15_".
            facturaSAT.archivo_CFD = data("RutaCFD") + data("RFC").ToString.ToUpper + "_" + facturaSAT.serie_factura + facturaSAT.folio_factura + "_"
            facturaSAT.archivo_PDF = data("rutapdf") + data("RFC").ToString.ToUpper + "_" + facturaSAT.serie_factura + facturaSAT.folio_factura + "_"
            facturaSAT.archivo_timbrar = data("RutaCFDI") + data("RFC").ToString.ToUpper + "_" + facturaSAT.serie_factura + facturaSAT.folio_factura + "_"
            facturaSAT.archivo_errores = data("RutaErrores") + data("RFC").ToString.ToUpper + "_" + facturaSAT.serie_factura + facturaSAT.folio_factura + "_"
            facturaSAT.leyendaComprobante = data("LeyendaDocumento")
        End Using

        cmd = New SqlCommand("Select RFC from cfdiReceptor WHERE Folio = @Folio And Serie = @Serie", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
        cmd.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
        Using data As SqlDataReader = cmd.ExecuteReader
            data.Read()
            ' The receiver RFC is read again from cfdiReceptor, trimmed and upper-cased, and
            ' hyphens are then removed from the whole fragment. Continuing the example, " xy-9 "
            ' completes the path as "C:\CFD\ABC_A15_XY9.XML". The CFD, timbrar and errores names
            ' end in .XML and the PDF name in .PDF.
            facturaSAT.archivo_CFD += Replace(Trim(data("RFC")).ToUpper + ".XML", "-", "")
            facturaSAT.archivo_PDF += Replace(Trim(data("RFC")).ToUpper + ".PDF", "-", "")
            facturaSAT.archivo_timbrar += Replace(Trim(data("RFC")).ToUpper + ".XML", "-", "")
            facturaSAT.archivo_errores += Replace(Trim(data("RFC")).ToUpper + ".XML", "-", "")
        End Using

        Dim CadenaOriginal As String = String.Empty
        ' The XML is written to disk once before it is sealed, because the XSLT below reads the
        ' file, not the object. Sello and Certificado are still empty in this first file, and the second
        ' CrearXML40 rewrites the same path after they are set.
        CrearXML40(facturaSAT.archivo_CFD, Comprobante)

        ' The stylesheet path is fixed on disk, and XslCompiledTransform(True) compiles it with
        ' debug information. Transform reads the XML from the path written just above and uses the
        ' stylesheet's own output settings, so the chain text is exactly what the XSLT emits.
        Dim ArchivoXSLT As String = "C:\XML\xslt40\cadenaoriginal_4_0.xslt"
        Dim myXsltTransform As XslCompiledTransform
        myXsltTransform = New XslCompiledTransform(True)
        myXsltTransform.Load(ArchivoXSLT)
        Using objetoEscritura As StringWriter = New StringWriter()
            Using objetoXml = XmlWriter.Create(objetoEscritura, myXsltTransform.OutputSettings)
                myXsltTransform.Transform(facturaSAT.archivo_CFD, objetoXml)
                CadenaOriginal = objetoEscritura.ToString
            End Using
        End Using

        Dim ArchivoCer As String = String.Empty
        Dim ArchivoKey As String = String.Empty
        Dim ArchivoLLavePrivada As String = String.Empty
        Dim pwd As String = String.Empty
        ' The certificate, key and private-key file paths come from the first TbaParametrosCer
        ' row, which must exist because Read is not checked.
        cmd = New SqlCommand("select RutaCertificado, Rutakey, RutaLlavePrivada from TbaParametrosCer", conexion)
        cmd.Transaction = Transaccion
        Using data As SqlDataReader = cmd.ExecuteReader
            data.Read()
            ArchivoCer = data("RutaCertificado")
            ArchivoKey = data("Rutakey")
            ArchivoLLavePrivada = data("RutaLlavePrivada")
        End Using

        ' The value that leeLlavePrivada returns for the file at RutaLlavePrivada is used only as
        ' the third argument of Sellar below.
        pwd = leeLlavePrivada(ArchivoLLavePrivada)

        Dim NoCertificado As String = String.Empty
        Dim Certificado As String = String.Empty
        Dim ParCertificado As String = String.Empty
        Dim ParNoSerie As String = String.Empty
        ' After this call, only NoCertificado is used in this method; Certificado, ParCertificado
        ' and ParNoSerie are not read again.
        SelloDigital.leerCER(ArchivoCer, Certificado, ParCertificado, ParNoSerie, NoCertificado)

        ' The original chain was built from the file written with the NoCertificado stored
        ' in cfdiComprobante. This line replaces it with the number read from the .cer, so the two
        ' must agree or the seal will not match the final XML.
        Comprobante.NoCertificado = NoCertificado

        Dim objCertificado = New SelloDigital
        ' Comprobante.Certificado comes from a separate Certificado call on the .cer file, not
        ' from the Certificado string passed to leerCER.
        Comprobante.Certificado = objCertificado.Certificado(ArchivoCer)
        ' The seal covers the chain produced from the first file write, so any change to
        ' Comprobante after the first write that the chain includes would invalidate it.
        Comprobante.Sello = objCertificado.Sellar(CadenaOriginal, ArchivoKey, pwd)
        ' The seal, chain, certificate and certificate number are copied onto facturaSAT, which
        ' the caller receives back.
        facturaSAT.sello = Comprobante.Sello
        facturaSAT.CadOriginal = CadenaOriginal
        facturaSAT.certificado = Comprobante.Certificado
        facturaSAT.numCertificado = Comprobante.NoCertificado
        ' This second write overwrites the unsealed file of the first write. The string it returns is kept
        ' as the XML content.
        facturaSAT.cadena_xml = CrearXML40(facturaSAT.archivo_CFD, Comprobante)

        ' Stores the chain and seal keyed by Comprobante's Folio and Serie, which are the values
        ' read from cfdiComprobante rather than those on facturaSAT. If no row matches, nothing is
        ' updated and no error is raised.
        cmd = New SqlCommand(" Update TbaFacturasSATCertificado Set CadenaOriginal = @CadenaOriginal, SelloDigital = @Sello Where Folio = @Folio and Serie = @Serie", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@CadenaOriginal", CadenaOriginal)
        cmd.Parameters.AddWithValue("@Sello", Comprobante.Sello)
        cmd.Parameters.AddWithValue("@Folio", Comprobante.Folio)
        cmd.Parameters.AddWithValue("@Serie", Comprobante.Serie)
        cmd.ExecuteNonQuery()


        ' Saves the four composed paths on the invoice row. Like the update above, this becomes
        ' permanent only when the caller commits Transaccion, while the XML file already exists on
        ' disk.
        cmd = New SqlCommand(" Update TbaFacturasSAT set ArchivoTimbrar = @ArchivoTimbrar,  ArchivoErrores = @ArchivoErrores, Archivocfd = @Archivocfd, ArchivoPDF = @ArchivoPDF  Where Folio = @Folio and Serie = @Serie", conexion)
        cmd.Transaction = Transaccion
        cmd.Parameters.AddWithValue("@ArchivoTimbrar", facturaSAT.archivo_timbrar)
        cmd.Parameters.AddWithValue("@ArchivoErrores", facturaSAT.archivo_errores)
        cmd.Parameters.AddWithValue("@Archivocfd", facturaSAT.archivo_CFD)
        cmd.Parameters.AddWithValue("@ArchivoPDF", facturaSAT.archivo_PDF)
        cmd.Parameters.AddWithValue("@Folio", Comprobante.Folio)
        cmd.Parameters.AddWithValue("@Serie", Comprobante.Serie)
        cmd.ExecuteNonQuery()

        ' The caller gets back the same facturaSAT object it passed in, now carrying
        ' fecha_factura, the file paths, the legend, the seal, the chain, the certificate data and
        ' cadena_xml.
        Return facturaSAT

    End Function

End Class
