' Issues one invoice from start to finish inside a single SQL transaction on the conexion field.
' It stores the header and grid lines in TbaFacturacionServiciosDetallada and its detail table,
' picks a serie and folio from TbaParametrosSeries, and rebuilds the lines as cfdiConceptos rows
' with transfer amounts and, for tipo_factura 1, withholding amounts. Totals, header, emitter,
' receptor and related-UUID rows are then written to the cfdi tables keyed by Serie+Folio and read
' back to fill a Comprobante object. CrearXML40 writes that object to disk, an XSLT turns the file
' into the original chain, the chain is sealed with the certificate and key listed in
' TbaParametrosCer, and the XML is written again with the seal. Finally a TbaFacturasSAT row is
' added, FolioActual is advanced and the transaction is committed; facturaSAT carries the computed
' values out and is returned, while any exception rolls back every row and is rethrown.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class Arrendamiento
	''' <summary>
	''' facturaSAT is both input and result: tipo_factura, idcliente, facturaTC, fechaHora,
	''' condicion_pago, comprobanteConcepto, tipo_relacion and UUIDRelacionados are read as the
	''' caller set them, and serie, folio, file paths, seal, certificate and totals are written into
	''' the same object that is returned. factura supplies the header amounts and catalog codes, and
	''' its line fields are overwritten once per grid row. Only tipo_factura values 1 and 2 have
	''' branches here.
	''' </summary>
	Public Function GeneraFactura(facturaSAT As FacturaSAT, factura As Factura, gridFacturacion As DataGridView)
		' conexion is not declared in this method. It is opened here and every command below is
		' bound to it and to the one transaction, so all reads see the rows this call has already
		' inserted but not yet committed.
		conexion = SQLConexion.AbrirConexion
		Dim rutacertificado As String = String.Empty
		' Holds one ConceptosXML per detail row read back for this invoice. Its already formatted
		' strings are what gets inserted into cfdiConceptos, and it is not used for the XML
		' itself.
		Dim tablaComprobante = New List(Of ConceptosXML)
		' Reused for two existence checks, first on cfdiEmisor and then on cfdiReceptor, and reset
		' before each one.
		Dim existeRegistro As Boolean = False
		Dim CP As String = String.Empty
		Dim esInventario As Boolean = False
		' Starts as Nothing so the Catch can tell whether BeginTransaction was reached before
		' rolling back.
		Dim transaccion As SqlTransaction = Nothing

		Try
			' SqlClient refuses to execute a command on a connection with a pending local
			' transaction unless that command's Transaction is set, which is why every command
			' below assigns it before executing.
			transaccion = conexion.BeginTransaction
			Dim comando = New SqlCommand
			'Guarda registro de factura
			If facturaSAT.tipo_factura = 1 Then
				' Tipo 1 header. The INSERT and the SELECT run as one batch, so the reader's
				' single row carries the new identity. SCOPE_IDENTITY limits that value to this
				' batch's scope, so identities produced by triggers on the table do not leak in.
				comando = New SqlCommand("INSERT INTO TbaFacturacionServiciosDetallada
										(IdCliente, Fecha, SubTotal, Iva, Total, Saldo, Condicion,
										ManIva, ManRetISR, ManRetIva, c_UsoCFDI, c_FormaPago, c_metodoPago, IdInmueble, c_Moneda, TipoC)
									VALUES
										(@IdCliente, @Fecha, @SubTotal, @Iva, @Total, @Saldo, @Condicion,
										@ManIva, @ManRetISR, @ManRetIva, @c_UsoCFDI, @c_FormaPago, @c_metodoPago, @IdInmueble, @c_Moneda, @TipoC)
										SELECT CAST(SCOPE_IDENTITY() AS INT) as IdFactura", conexion)
				comando.Transaction = transaccion

				' AddWithValue infers each SQL type from the .NET value in factura, so a Nothing
				' property reaches SQL Server as a parameter with no value rather than as a typed
				' NULL.
				comando.Parameters.AddWithValue("@IdCliente", factura.IdCliente)
				' Only the date part is kept here, at midnight; cfdiComprobante, below, stores the
				' full time.
				comando.Parameters.AddWithValue("@Fecha", DateTime.Now.Date)
				comando.Parameters.AddWithValue("@SubTotal", factura.SubTotal)
				comando.Parameters.AddWithValue("@Iva", factura.Iva)
				comando.Parameters.AddWithValue("@Total", factura.Total)
				comando.Parameters.AddWithValue("@Saldo", factura.Saldo)
				comando.Parameters.AddWithValue("@Condicion", factura.Condicion)
				comando.Parameters.AddWithValue("@ManIva", factura.ManIva)
				comando.Parameters.AddWithValue("@ManRetISR", factura.ManRetISR)
				comando.Parameters.AddWithValue("@ManRetIva", factura.ManRetIva)
				comando.Parameters.AddWithValue("@c_UsoCFDI", factura.c_UsoCFDI)
				comando.Parameters.AddWithValue("@c_FormaPago", factura.c_FormaPago)
				comando.Parameters.AddWithValue("@c_metodoPago", factura.c_metodoPago)
				comando.Parameters.AddWithValue("@IdInmueble", factura.IdInmueble)
				comando.Parameters.AddWithValue("@c_Moneda", factura.c_Moneda)
				comando.Parameters.AddWithValue("@TipoC", factura.TipoC)
				' The new id is copied to two places. facturaSAT.idfacturacion keys the detail
				' read-back and the header re-read further on, and
				' factura.IdFacturacionServicioDetallada keys each detail insert in the grid loop.
				Using DataReader = comando.ExecuteReader
					DataReader.Read()
					facturaSAT.idfacturacion = DataReader("IdFactura")
					factura.IdFacturacionServicioDetallada = DataReader("IdFactura")
				End Using
			ElseIf facturaSAT.tipo_factura = 2 Then
				' Tipo 2 header. The SQL and parameters match tipo 1; the two types diverge only
				' later, when concept taxes, withholdings and the total are built.
				comando = New SqlCommand("INSERT INTO TbaFacturacionServiciosDetallada
										(IdCliente, Fecha, SubTotal, Iva, Total, Saldo, Condicion,
										ManIva, ManRetISR, ManRetIva, c_UsoCFDI, c_FormaPago, c_metodoPago,  IdInmueble, c_Moneda, TipoC)
									VALUES
										(@IdCliente, @Fecha, @SubTotal, @Iva, @Total, @Saldo, @Condicion,
										@ManIva, @ManRetISR, @ManRetIva, @c_UsoCFDI, @c_FormaPago, @c_metodoPago, @IdInmueble, @c_Moneda, @TipoC)
										SELECT CAST(SCOPE_IDENTITY() AS INT) as IdFactura", conexion)
				comando.Transaction = transaccion

				comando.Parameters.AddWithValue("@IdCliente", factura.IdCliente)
				comando.Parameters.AddWithValue("@Fecha", DateTime.Now.Date)
				comando.Parameters.AddWithValue("@SubTotal", factura.SubTotal)
				comando.Parameters.AddWithValue("@Iva", factura.Iva)
				comando.Parameters.AddWithValue("@Total", factura.Total)
				comando.Parameters.AddWithValue("@Saldo", factura.Saldo)
				comando.Parameters.AddWithValue("@Condicion", factura.Condicion)
				comando.Parameters.AddWithValue("@ManIva", factura.ManIva)
				comando.Parameters.AddWithValue("@ManRetISR", factura.ManRetISR)
				comando.Parameters.AddWithValue("@ManRetIva", factura.ManRetIva)
				comando.Parameters.AddWithValue("@c_UsoCFDI", factura.c_UsoCFDI)
				comando.Parameters.AddWithValue("@c_FormaPago", factura.c_FormaPago)
				comando.Parameters.AddWithValue("@c_metodoPago", factura.c_metodoPago)
				comando.Parameters.AddWithValue("@IdInmueble", factura.IdInmueble)
				comando.Parameters.AddWithValue("@c_Moneda", factura.c_Moneda)
				comando.Parameters.AddWithValue("@TipoC", factura.TipoC)
				Using DataReader = comando.ExecuteReader
					DataReader.Read()
					facturaSAT.idfacturacion = DataReader("IdFactura")
					factura.IdFacturacionServicioDetallada = DataReader("IdFactura")
				End Using
			End If

			'Recuperacion de detalle del grid
			For Each fila As DataGridViewRow In gridFacturacion.Rows
				' Each grid row overwrites the same factura fields, so after the loop they hold
				' the last row's values. Rows with Cantidad 0 are stored here but removed from
				' cfdiConceptos further on.
				If fila IsNot Nothing Then
					' A cell whose Value is Nothing converts through CDec to 0, so a blank row
					' gives Cantidad 0. A DBNull cell makes CDec throw, and the Catch then rolls
					' back the whole invoice.
					factura.Cantidad = CDec(fila.Cells("clCantidad").Value)
					factura.Concepto = CStr(fila.Cells("clDescripcion").Value)
					factura.Precio = CDec(fila.Cells("clPrecio").Value)
					factura.Importe = CDec(fila.Cells("clImporte").Value)
					' The rate is fixed at 16 for every row, whatever the grid shows. The detail
					' read-back turns it into IvaImporte: Importe 1000 gives 1000 * 16 / 100 =
					' 160.
					factura.Impuesto = 16
					factura.ClaveProdServ = CStr(fila.Cells("clCodigoFiscal").Value)
					factura.Unidad = CStr(fila.Cells("clClaveUnidad").Value)

					' Each grid row is inserted as its own detail row under the header id. The
					' parameters are added in a different order from the column list, which does
					' not matter because SqlClient binds them by name.
					comando = New SqlCommand("INSERT INTO TbaFacturacionServiciosDetalladaDetalle
												(IdFacturacionServicioDetallada,Cantidad, Concepto, Precio, Importe, Impuesto, 
												ClaveProdServ, Unidad)
											VALUES
												(@IdFacturacionServicioDetallada,@Cantidad, @Concepto, @Precio, @Importe, @Impuesto, 
												@ClaveProdServ, @Unidad)", conexion)
					comando.Transaction = transaccion
					comando.Parameters.AddWithValue("@Cantidad", factura.Cantidad)
					comando.Parameters.AddWithValue("@Concepto", factura.Concepto)
					comando.Parameters.AddWithValue("@Precio", factura.Precio)
					comando.Parameters.AddWithValue("@Importe", factura.Importe)
					comando.Parameters.AddWithValue("@Impuesto", factura.Impuesto)
					comando.Parameters.AddWithValue("@ClaveProdServ", factura.ClaveProdServ)
					comando.Parameters.AddWithValue("@Unidad", factura.Unidad)
					comando.Parameters.AddWithValue("@IdFacturacionServicioDetallada", factura.IdFacturacionServicioDetallada)

					comando.ExecuteNonQuery()
				End If
			Next

			' Clears Bloqueado on every TbaParametrosSeries row, with no Where clause, inside this
			' transaction. The serie and folio select below therefore reads 0 for Bloqueado on the
			' rows it picks.
			comando = New SqlCommand("Update TbaParametrosSeries Set Bloqueado= 0", conexion)
			comando.Transaction = transaccion
			comando.ExecuteNonQuery()

			' The version string goes into cfdiComprobante.Version, and both comp.Version and
			' facturaSAT.versionXML are later taken back from that column.
			facturaSAT.versionXML = "4.0"

			'Generación de XML
			Dim noCertificado As String = String.Empty
			' These four, together with noCertificado, are passed to leerCER here and passed again
			' after being reset before the signing step. In between, noCertificado is the only one
			' of them used, in the cfdiComprobante insert.
			Dim keyPem As String = String.Empty
			Dim rutaLlavePrivada As String = String.Empty
			Dim passLlave As String = String.Empty

			' TbaParametrosCer must hold a row; with none, reading the column throws and the Catch
			' rolls everything back. The noCertificado left after leerCER is what the header insert stores in
			' cfdiComprobante.
			comando = New SqlCommand("select RutaCertificado, Rutakey, RutaLlavePrivada from TbaParametrosCer", conexion)
			comando.Transaction = transaccion
			' Only RutaCertificado is read here. The key path and the password path are read by
			' the second query on TbaParametrosCer, just before signing.
			Using DataReader = comando.ExecuteReader
				DataReader.Read()
				rutacertificado = DataReader("RutaCertificado")
			End Using
			Call SelloDigital.leerCER(rutacertificado, keyPem, rutaLlavePrivada, passLlave, noCertificado)

			' Picks the in-range series with the lowest FolioActual for TipoDoc 1. With series A
			' at FolioActual 120 in range 1..500 and series B at 30 in range 1..100, B is picked
			' and the folio is 30. With no row in range, Exit Do runs and serie_factura and
			' folio_factura keep whatever facturaSAT already held. Continue Do re-runs the select
			' only when the chosen row reads Bloqueado as true.
			Do
				'Obtiene serie y folio
				comando = New SqlCommand("Select Top 1 * 
								From TbaParametrosSeries 
								Where TipoDoc = 1 and FolioActual Between FolioInicial 
									and FolioFinal 
								Order by FolioActual ", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@TipoDoc", facturaSAT.tipo_documento)
				Using DataReader = comando.ExecuteReader
					If DataReader.HasRows Then
						DataReader.Read()
						facturaSAT.serie_factura = DataReader("Serie")
						facturaSAT.folio_factura = DataReader("FolioActual")
						' idfacturacion is still 0 only when neither header branch ran. In that
						' case it falls back to the folio number.
						If facturaSAT.idfacturacion = 0 Then facturaSAT.idfacturacion = DataReader("FolioActual")
						If DataReader("Bloqueado") Then
							Continue Do
						End If
					End If
					Exit Do
				End Using
			Loop

			' Bloqueado is 1 only inside this transaction. The last update clears it before commit and a
			' rollback undoes it, so no committed state ever holds the value this method sets
			' here.
			comando = New SqlCommand("Update TbaParametrosSeries Set Bloqueado= 1", conexion)
			comando.Transaction = transaccion
			comando.ExecuteNonQuery()

			' The currency depends only on the exchange rate. A rate equal to TIPO_CAMBIO_DEFAULT
			' gives MXN, and any other rate gives USD. Both branches store the rate as a
			' four-decimal string, so 17.5 becomes "17.5000".
			If facturaSAT.facturaTC = TIPO_CAMBIO_DEFAULT Then
				facturaSAT.moneda = "MXN"
				facturaSAT.facturaTC = Format(TIPO_CAMBIO_DEFAULT, "###0.0000")
			Else
				facturaSAT.moneda = "USD"
				facturaSAT.facturaTC = Format(facturaSAT.facturaTC, "###0.0000")
			End If

			'Obtiene IvaX
			comando = New SqlCommand("Select IvaManejar From TbaParametros", conexion)
			comando.Transaction = transaccion
			facturaSAT.iva = comando.ExecuteScalar
			' "I" is written to cfdiComprobante.TipoComprobante and to the Efecto column of
			' TbaFacturasSAT.
			facturaSAT.TipoComprobante = "I"

			If facturaSAT.tipo_factura = 1 Then
				' Tipo 1 reads the stored lines back, joined to their header and, through an inner
				' join, to TbaInmueblesDomicilio. If the header's IdInmueble has no matching row
				' there, no rows come back, tablaComprobante stays empty and no concepts are
				' created. IvaImporte is computed in SQL: Importe 1000 at Impuesto 16 gives 160.
				comando = New SqlCommand(" Select Fsd.Cantidad, Fsd.Concepto as Descripcion, ClaveProdServ as Codigo, Fsd.Precio, Fsd.Importe, 
									(Importe * Impuesto) / 100  as IvaImporte, Fsd.Unidad, isnull(fs.TipoC,1) as TipoC, 
									Fsd.ClaveProdServ, fsd.Unidad as c_ClaveUnidad, fsd.Impuesto,Fs.ManRetIva, fs.ManRetISR, I.ClaveCatastral
								From TbaFacturacionServiciosDetallada Fs inner join TbaFacturacionServiciosDetalladaDetalle Fsd
									on fs.IdFacturacionServicioDetallada = fsd.IdFacturacionServicioDetallada inner join TbaInmueblesDomicilio I
									on fs.IdInmueble = i.Idinmueble
								where Fs.IdFacturacionServicioDetallada = @IdFacturacionServicioDetallada", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@IdFacturacionServicioDetallada", facturaSAT.idfacturacion)

				Using DataReader = comando.ExecuteReader
					If DataReader.HasRows Then
						Do While DataReader.Read
							Dim descripcionConcepto As New ConceptosXML
							' A NULL ClaveProdServ falls back to "01010101", which is the same
							' default the XML read applies through isnull.
							If Not IsDBNull(DataReader("ClaveProdServ")) Then descripcionConcepto.ClaveProdServ = DataReader("ClaveProdServ") Else descripcionConcepto.ClaveProdServ = "01010101"
							' Every amount becomes a formatted string at this point. Cantidad 2.5
							' becomes "2.500", and SQL Server converts these strings back to
							' numbers on insert.
							descripcionConcepto.Cantidad = Format(Math.Round(DataReader("Cantidad"), 3), "###0.000")
							descripcionConcepto.ClaveUnidad = DataReader("c_ClaveUnidad")
							If DataReader("Unidad") <> String.Empty Then descripcionConcepto.Unidad = DataReader("Unidad") Else descripcionConcepto.Unidad = String.Empty
							' The description is cleaned by QuitaEspaciosDobles and Trim here, and
							' the same cleaning is applied again as a parameter at insert. Doing
							' it twice gives the same text as doing it once.
							descripcionConcepto.Descripcion = Trim(QuitaEspaciosDobles(DataReader("Descripcion")))
							' ValorUnitario keeps four decimals, so 1234.5678 stays "1234.5678",
							' while Importe is rounded to two. The Importe recompute that follows
							' the concept inserts depends on these stored values.
							descripcionConcepto.ValorUnitario = Format(DataReader("Precio"), "###0.0000")
							descripcionConcepto.Importe = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
							If Not IsDBNull(DataReader("Codigo")) Then descripcionConcepto.NoIdentificacion = DataReader("Codigo") Else descripcionConcepto.NoIdentificacion = String.Empty
							' Dashes are removed from the cadastral key, so "12-34-56" becomes
							' "123456". The result ends up as the CuentaPredial number of the
							' concept.
							descripcionConcepto.ClaveCatastral = Replace(DataReader("ClaveCatastral"), "-", "")
							' The transfer block is filled only for a positive Impuesto. Rows
							' inserted by this method carry 16, which gives TasaOCuota "0.160000"
							' and, for Importe 1000, ImpuestoImporte "160.00".
							If DataReader("Impuesto") > 0 Then
								descripcionConcepto.Base = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
								descripcionConcepto.Impuesto = "002"
								descripcionConcepto.TipoFactor = "Tasa"
								descripcionConcepto.TasaOCuota = Format(DataReader("Impuesto") / 100, "##0.000000")
								descripcionConcepto.ImpuestoImporte = Format(DataReader("IvaImporte"), "##0.00")
							End If
							' When the header flag ManRetISR is set, a 10% withholding under code
							' "001" is added. Importe 1000 gives TasaOCuota3 "0.100000" and
							' ImpuestoImporte3 "100.00". The amount is taken from the unrounded
							' Importe.
							If DataReader("ManRetISR") Then
								descripcionConcepto.Base3 = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
								descripcionConcepto.Impuesto3 = "001"
								descripcionConcepto.TipoFactor3 = "Tasa"
								descripcionConcepto.TasaOCuota3 = Format(0.1, "##0.000000")
								descripcionConcepto.ImpuestoImporte3 = Format(DataReader("Importe") / 10, "##0.00")
							End If
							' When ManRetIva is set, a second withholding under code "002" is
							' added at 0.106667. Importe 1000 gives 106.667, formatted as
							' "106.67". These amounts are not recalculated later, unlike Importe1.
							If DataReader("ManRetIva") Then
								descripcionConcepto.Base4 = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
								descripcionConcepto.Impuesto4 = "002"
								descripcionConcepto.TipoFactor4 = "Tasa"
								descripcionConcepto.TasaOCuota4 = Format(0.106667, "##0.000000")
								descripcionConcepto.ImpuestoImporte4 = Format(DataReader("Importe") * 0.106667, "##0.00")
							End If
							tablaComprobante.Add(descripcionConcepto)
						Loop
					End If
				End Using

			ElseIf facturaSAT.tipo_factura = 2 Then
				' Tipo 2 uses a left join and isnull on ClaveCatastral. A header without a
				' matching property row still yields its lines, each with an empty cadastral key.
				comando = New SqlCommand(" Select Fsd.Cantidad, Fsd.Concepto as Descripcion, ClaveProdServ as Codigo, Fsd.Precio, Fsd.Importe, 
									(Importe * Impuesto) / 100  as IvaImporte, Fsd.Unidad, isnull(fs.TipoC,1) as TipoC, 
									Fsd.ClaveProdServ, fsd.Unidad as c_ClaveUnidad, fsd.Impuesto,Fs.ManRetIva, fs.ManRetISR, 
									isnull(I.ClaveCatastral,'') as ClaveCatastral
								From TbaFacturacionServiciosDetallada Fs inner join TbaFacturacionServiciosDetalladaDetalle Fsd
									on fs.IdFacturacionServicioDetallada = fsd.IdFacturacionServicioDetallada left join TbaInmueblesDomicilio I
									on fs.IdInmueble = i.Idinmueble
								where Fs.IdFacturacionServicioDetallada = @IdFacturacionServicioDetallada", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@IdFacturacionServicioDetallada", facturaSAT.idfacturacion)

				Using DataReader = comando.ExecuteReader
					If DataReader.HasRows Then
						Do While DataReader.Read
							Dim descripcionConcepto As New ConceptosXML
							If Not IsDBNull(DataReader("ClaveProdServ")) Then descripcionConcepto.ClaveProdServ = DataReader("ClaveProdServ") Else descripcionConcepto.ClaveProdServ = "01010101"
							descripcionConcepto.Cantidad = Format(Math.Round(DataReader("Cantidad"), 3), "###0.000")
							descripcionConcepto.ClaveUnidad = DataReader("c_ClaveUnidad")
							If DataReader("Unidad") <> String.Empty Then descripcionConcepto.Unidad = DataReader("Unidad") Else descripcionConcepto.Unidad = String.Empty
							descripcionConcepto.Descripcion = Trim(QuitaEspaciosDobles(DataReader("Descripcion")))
							descripcionConcepto.ValorUnitario = Format(DataReader("Precio"), "###0.0000")
							descripcionConcepto.Importe = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
							If Not IsDBNull(DataReader("Codigo")) Then descripcionConcepto.NoIdentificacion = DataReader("Codigo") Else descripcionConcepto.NoIdentificacion = String.Empty
							' IIf evaluates both branches every time, so Replace also runs on an
							' empty key. The isnull in the query ensures it always receives a
							' string.
							descripcionConcepto.ClaveCatastral = IIf(
							String.IsNullOrEmpty(DataReader("ClaveCatastral")),
							String.Empty,
							Replace(DataReader("ClaveCatastral"), "-", ""))
							' Tipo 2 always adds a 002 transfer, even with no VAT. The rate is
							' Impuesto / 100, so 16 -> "0.160000".
							descripcionConcepto.Base = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
							descripcionConcepto.Impuesto = "002"
							descripcionConcepto.TipoFactor = "Tasa"
							descripcionConcepto.TasaOCuota = Format(DataReader("Impuesto") / 100, "##0.000000")
							descripcionConcepto.ImpuestoImporte = Format(DataReader("IvaImporte"), "##0.00")
							tablaComprobante.Add(descripcionConcepto)
						Loop
					End If
				End Using
			End If
			' The catalog codes are copied from factura onto facturaSAT. They feed the
			' cfdiComprobante insert (metod_pago, forma_pago) and the cfdiReceptor insert
			' (usoCFDI).
			facturaSAT.usoCFDI = factura.c_UsoCFDI
			facturaSAT.metod_pago = factura.c_metodoPago
			facturaSAT.forma_pago = factura.c_FormaPago

			' The XML is built from cfdiConceptos as read back below, not from tablaComprobante,
			' so any later correction has to be made in the table. Tipo 2 rows do not write the
			' withholding columns.
			For Each detalleComp As ConceptosXML In tablaComprobante
				If facturaSAT.tipo_factura = 1 Then
					' The tipo 1 insert fills all three tax slots: 1 for the transfer, 3 for the
					' ISR withholding and 4 for the VAT withholding. Slots 3 and 4 receive
					' whatever ConceptosXML holds when the matching header flag was off.
					comando = New SqlCommand("Insert into cfdiConceptos 
										(Serie, Folio, ClaveProdServ, Cantidad, NoIdentificacion,
										ClaveUnidad, Unidad, Descripcion, ValorUnitario, Importe, 
										Base1, Impuesto1, TipoFactor1,TasaOCuota1, Importe1,
										base3, Impuesto3, TipoFactor3, TasaoCuota3, Importe3,
										base4, Impuesto4, TipoFactor4, TasaoCuota4, Importe4,
										ClaveCatastral) 
									VALUES
										(@Serie,@Folio,@ClaveProdServ,@Cantidad, @NoIdentificacion,
										@ClaveUnidad,@Unidad,@Descripcion,@ValorUnitario, @Importe,
										@Base1,@Impuesto1,@TipoFactor1,@TasaOCuota1,@Importe1,
										@base3, @Impuesto3, @TipoFactor3, @TasaoCuota3, @Importe3,
										@base4, @Impuesto4, @TipoFactor4, @TasaoCuota4, @Importe4,
										@ClaveCatastral)", conexion)
					With detalleComp
						comando.Transaction = transaccion
						comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
						comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
						comando.Parameters.AddWithValue("@ClaveProdServ", .ClaveProdServ)
						comando.Parameters.AddWithValue("@Cantidad", .Cantidad)
						comando.Parameters.AddWithValue("@NoIdentificacion", .NoIdentificacion)
						comando.Parameters.AddWithValue("@ClaveUnidad", .ClaveUnidad)
						comando.Parameters.AddWithValue("@Unidad", .Unidad)
						' The cleaned description is what ends up in the XML, because the concept
						' read-back takes Descripcion straight from this column.
						comando.Parameters.AddWithValue("@Descripcion", Trim(QuitaEspaciosDobles(.Descripcion)))
						comando.Parameters.AddWithValue("@ValorUnitario", .ValorUnitario)
						comando.Parameters.AddWithValue("@Importe", .Importe)
						comando.Parameters.AddWithValue("@Base1", .Base)
						comando.Parameters.AddWithValue("@Impuesto1", .Impuesto)
						comando.Parameters.AddWithValue("@TipoFactor1", .TipoFactor)
						comando.Parameters.AddWithValue("@TasaOCuota1", .TasaOCuota)
						comando.Parameters.AddWithValue("@Importe1", .ImpuestoImporte)
						comando.Parameters.AddWithValue("@Base3", .Base3)
						comando.Parameters.AddWithValue("@Impuesto3", .Impuesto3)
						comando.Parameters.AddWithValue("@TipoFactor3", .TipoFactor3)
						comando.Parameters.AddWithValue("@TasaOCuota3", .TasaOCuota3)
						comando.Parameters.AddWithValue("@Importe3", .ImpuestoImporte3)
						comando.Parameters.AddWithValue("@Base4", .Base4)
						comando.Parameters.AddWithValue("@Impuesto4", .Impuesto4)
						comando.Parameters.AddWithValue("@TipoFactor4", .TipoFactor4)
						comando.Parameters.AddWithValue("@TasaOCuota4", .TasaOCuota4)
						comando.Parameters.AddWithValue("@Importe4", .ImpuestoImporte4)
						comando.Parameters.AddWithValue("@ClaveCatastral", .ClaveCatastral)
						comando.ExecuteNonQuery()
					End With
				ElseIf facturaSAT.tipo_factura = 2 Then
					' Tipo 2 writes only slot 1 and the cadastral key. The base3/base4 columns are
					' left out, so they hold whatever the table gives unlisted columns.
					comando = New SqlCommand("Insert into cfdiConceptos 
										(Serie, Folio, ClaveProdServ, Cantidad, NoIdentificacion,
										ClaveUnidad, Unidad, Descripcion, ValorUnitario, Importe, 
										Base1, Impuesto1, TipoFactor1,TasaOCuota1, Importe1,ClaveCatastral) 
									VALUES
										(@Serie,@Folio,@ClaveProdServ,@Cantidad, @NoIdentificacion,
										@ClaveUnidad,@Unidad,@Descripcion,@ValorUnitario, @Importe,
										@Base1,@Impuesto1,@TipoFactor1,@TasaOCuota1,@Importe1, @ClaveCatastral)", conexion)
					With detalleComp
						comando.Transaction = transaccion
						comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
						comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
						comando.Parameters.AddWithValue("@ClaveProdServ", .ClaveProdServ)
						comando.Parameters.AddWithValue("@Cantidad", .Cantidad)
						comando.Parameters.AddWithValue("@NoIdentificacion", .NoIdentificacion)
						comando.Parameters.AddWithValue("@ClaveUnidad", .ClaveUnidad)
						comando.Parameters.AddWithValue("@Unidad", .Unidad)
						comando.Parameters.AddWithValue("@Descripcion", Trim(QuitaEspaciosDobles(.Descripcion)))
						comando.Parameters.AddWithValue("@ValorUnitario", .ValorUnitario)
						comando.Parameters.AddWithValue("@Importe", .Importe)
						comando.Parameters.AddWithValue("@Base1", .Base)
						comando.Parameters.AddWithValue("@Impuesto1", .Impuesto)
						comando.Parameters.AddWithValue("@TipoFactor1", .TipoFactor)
						comando.Parameters.AddWithValue("@TasaOCuota1", .TasaOCuota)
						comando.Parameters.AddWithValue("@Importe1", .ImpuestoImporte)
						comando.Parameters.AddWithValue("@ClaveCatastral", .ClaveCatastral)
						comando.ExecuteNonQuery()
					End With
				End If
			Next

			' Importe is recomputed from the stored, already rounded Cantidad and ValorUnitario,
			' replacing the grid amount: 3 * 1234.5678 = 3703.7034 -> 3703.70. This must run
			' before the VAT update, because VAT is taken from the new Importe.
			comando = New SqlCommand("Update cfdiConceptos Set Importe = Round(Cantidad * ValorUnitario,2) " &
									 " Where Serie = @Serie and Folio = @Folio", conexion)
			' Both parameters bind the Serie and Folio chosen above. Because every concept row of
			' this invoice was inserted with that pair, all of them are recomputed.
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			comando.ExecuteNonQuery()

			' VAT follows the new Importe: 3703.70 * 0.16 = 592.592 -> 592.59. Lines whose
			' Importe1 is 0 stay 0. Importe3 and Importe4 are not recomputed and keep the amounts
			' set in the withholding blocks above.
			comando = New SqlCommand("Update cfdiConceptos Set Importe1 = Round(Importe * TasaOCuota1,2)" &
									 " Where Serie =@Serie and Folio = @Folio and Importe1 > 0", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			comando.ExecuteNonQuery()

			' Zero-quantity lines are removed only after both recomputes and before any
			' aggregation. Their amounts therefore never reach cfdiTraslados, the totals or the
			' XML.
			comando = New SqlCommand("Delete cfdiConceptos" &
									 " Where Serie = @Serie and Folio = @Folio and Cantidad = 0", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			comando.ExecuteNonQuery()

			' One transfer row is written per distinct rate. Lines with Importe 1000 and 500 at
			' 0.16 (Importe1 160 and 80) give a single row with TasaOCuota 0.16, Importe 240 and
			' Base 1500. This table later supplies both the header transfer list and, for tipo 1,
			' TotalImpuestosTrasladados.
			comando = New SqlCommand(" Insert into CFDITraslados(Serie, Folio, Impuesto, TipoFactor, TasaOCuota, Importe, Base)
									select @Serie, @Folio, '002', 'Tasa', TasaOCuota1, sum(Importe1), sum(Importe)
										from cfdiConceptos
									where Serie = @Serie and Folio = @Folio
										group by TasaOCuota1", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			comando.ExecuteNonQuery()

			' SUM over no rows is NULL. The Impuestos step reads it through isnull(...,0) and sets
			' TotalImpuestosTrasladados only when it is above 0.
			comando = New SqlCommand(" INSERT INTO cfdiTotalImpuestosTrasladados(Serie, Folio, TotalImpuestosTrasladados) values (@Serie, @Folio, (SELECT SUM(Importe1) FROM cfdiConceptos where Folio =  @Folio And SERIE = @Serie))", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			comando.ExecuteNonQuery()

			Dim totalNeto As Decimal
			Dim subtotalNeto As Decimal
			' Withholdings apply only to tipo 1. The query sums slots 1, 3 and 4 per combination
			' of tax codes, and the single Read below takes the first combination returned.
			If facturaSAT.tipo_factura = 1 Then
				comando = New SqlCommand("Select Sum(Importe1) as Importe1 ,sUM(Importe3) as Importe3, Sum(Importe4) as Importe4,
										Impuesto1, Impuesto3, Impuesto4 
								From cfdiConceptos Where Serie = @Serie And Folio = @Folio
								group by Impuesto1, Impuesto3, Impuesto4", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				' The inserts below run while this reader is still open. SqlClient allows
				' that only when the connection string enables MultipleActiveResultSets.
				Using DataReader = comando.ExecuteReader
					DataReader.Read()
					' An ISR withholding row is written only for a positive sum. For two lines
					' withholding 100.00 and 50.00, one cfdiRetenciones row of 150.00 under
					' Impuesto3's code is inserted.
					If DataReader("Importe3") > 0 Then
						comando = New SqlCommand("insert into cfdiRetenciones
									(serie, folio, Impuesto, Importe)
								values
									(@serie, @folio, @Impuesto, @Importe)", conexion)
						comando.Transaction = transaccion
						comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
						comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
						comando.Parameters.AddWithValue("@Impuesto", DataReader("Impuesto3"))
						comando.Parameters.AddWithValue("@Importe", DataReader("Importe3"))
						comando.ExecuteNonQuery()
					End If

					' The VAT withholding follows the same rule, using slot 4's code and sum. With
					' 106.67 withheld it adds a second cfdiRetenciones row for this Serie+Folio.
					If DataReader("Importe4") > 0 Then
						comando = New SqlCommand("insert into cfdiRetenciones
									(serie, folio, Impuesto, Importe)
								values
									(@serie, @folio, @Impuesto, @Importe)", conexion)
						comando.Transaction = transaccion
						comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
						comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
						comando.Parameters.AddWithValue("@Impuesto", DataReader("Impuesto4"))
						comando.Parameters.AddWithValue("@Importe", DataReader("Importe4"))
						comando.ExecuteNonQuery()
					End If
					' The total withheld is inserted even when both sums are 0. With 100.00 and
					' 106.67 it stores 206.67, which matches the sum the XML step later reads from
					' cfdiRetenciones.
					comando = New SqlCommand("insert into cfdiTotalImpuestosRetenidos
										(serie, folio, TotalImpuestosRetenidos)
									values
										(@serie, @folio, @TotalImpuestosRetenidos)", conexion)
					comando.Transaction = transaccion
					comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
					comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
					comando.Parameters.AddWithValue("@TotalImpuestosRetenidos", DataReader("Importe3") + DataReader("Importe4"))
					comando.ExecuteNonQuery()
				End Using

			End If

			'Calculo de descuento global y total
			If facturaSAT.tipo_factura = 1 Then
				' For tipo 1, Total is the subtotal plus transferred VAT minus both withholdings:
				' 1000 + 160 - 100 - 106.67 = 953.33. The "- +" reads as a plain subtraction.
				comando = New SqlCommand(" Select Sum(Importe) as Subtotal, Sum(Importe) + Sum(Importe1) - Sum(Importe3) - + Sum(Importe4) as Total From  cfdiConceptos Where Serie = @Serie and Folio = @Folio", conexion)
			ElseIf facturaSAT.tipo_factura = 2 Then
				' For tipo 2 there are no withholdings, and the total is the sum of each line's
				' Importe plus Importe1: 1000 + 160 = 1160.
				comando = New SqlCommand(" Select Sum(Importe) as Subtotal, Sum(Importe + Importe1) as Total From  cfdiConceptos Where Serie = @Serie and Folio = @Folio", conexion)
			End If

			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)

			' An aggregate with no GROUP BY returns one row even when no concepts remain. Its sums
			' are then NULL, and assigning DBNull to a Decimal throws, which rolls the invoice
			' back.
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()
					' totalNeto is written as cfdiComprobante.Total. facturaSAT.subtotal is reloaded from
					' cfdiComprobante further on.
					subtotalNeto = DataReader("Subtotal")
					facturaSAT.subtotal = 0
					totalNeto = DataReader("Total")
				End If
			End Using

			' The CP in TbaParametros becomes LugarExpedicion on the header and in the XML.
			comando = New SqlCommand("Select CP From TbaParametros", conexion)
			comando.Transaction = transaccion
			CP = comando.ExecuteScalar

			' Values are matched to columns by position. The FormaPago column receives @MetodoPago
			' (metod_pago), and MetodoPago receives @FormaPago (forma_pago). Observacion receives
			' @Concepto. The header re-read and the reload into facturaSAT read these columns back
			' in the same crossed way.
			comando = New SqlCommand(" Insert into cfdiComprobante (Version, Serie, Folio, Fecha, FormaPago, NoCertificado, CondicionesDePago, Subtotal, Moneda, TipoCambio, Total, TipoComprobante, MetodoPago, LugarExpedicion, Observacion) " &
			" Values " &
			 " (@Version, @Serie, @Folio, @FechaHora, @MetodoPago, @NoCertificado, @CondicionesPago, @Subtotal, @Moneda, @TipoC, @Total, @TipoComprobante, @FormaPago, @CPExpedicion, @Concepto)", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Version", facturaSAT.versionXML)
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			' The full time is stored here, and the XML header takes it without a UTC offset.
			comando.Parameters.AddWithValue("@FechaHora", Date.Now)
			' IIf turns a Nothing value into DBNull so the column is stored as NULL. The header
			' read maps that NULL to an empty string, and the XML then leaves the field unset.
			comando.Parameters.AddWithValue("@MetodoPago", IIf(facturaSAT.metod_pago Is Nothing, DBNull.Value, facturaSAT.metod_pago))
			comando.Parameters.AddWithValue("@NoCertificado", noCertificado)
			comando.Parameters.AddWithValue("@CondicionesPago", IIf(facturaSAT.condicion_pago Is Nothing, DBNull.Value, facturaSAT.condicion_pago))
			' Totals are stored as two-decimal strings, so 953.333 becomes "953.33". comp.SubTotal
			' and comp.Total are later read back from these columns.
			comando.Parameters.AddWithValue("@Subtotal", Format(subtotalNeto, "###0.00"))
			comando.Parameters.AddWithValue("@Moneda", facturaSAT.moneda)
			comando.Parameters.AddWithValue("@TipoC", facturaSAT.facturaTC)
			comando.Parameters.AddWithValue("@Total", Format(totalNeto, "###0.00"))
			comando.Parameters.AddWithValue("@TipoComprobante", facturaSAT.TipoComprobante)
			comando.Parameters.AddWithValue("@FormaPago", IIf(facturaSAT.forma_pago Is Nothing, DBNull.Value, facturaSAT.forma_pago))
			comando.Parameters.AddWithValue("@CPExpedicion", CP)
			comando.Parameters.AddWithValue("@Concepto", IIf(facturaSAT.comprobanteConcepto Is Nothing, String.Empty, facturaSAT.comprobanteConcepto))

			comando.ExecuteNonQuery()

			' Relations are rebuilt only when UUIDRelacionados is not Nothing. The
			' delete-then-insert pattern means that running again for the same Serie+Folio
			' replaces the relation rows instead of duplicating them. An empty list still writes
			' the TipoRelacion row, just with no UUIDs.
			If Not facturaSAT.UUIDRelacionados Is Nothing Then
				comando = New SqlCommand("delete from cfdiRelacionados where Serie = @Serie and Folio = @Folio", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				comando.ExecuteNonQuery()

				comando = New SqlCommand(" Insert into cfdiRelacionados (Serie, Folio, TipoRelacion) Values(@Serie, @Folio, @TipoRelacion)", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				comando.Parameters.AddWithValue("@TipoRelacion", facturaSAT.tipo_relacion)
				comando.ExecuteNonQuery()

				comando = New SqlCommand("delete from cfdiRelacionado where Serie = @Serie and Folio = @Folio", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				comando.ExecuteNonQuery()
				' One cfdiRelacionado row is written per entry, in list order. Duplicate UUIDs in
				' the list are inserted as given.
				For Each UUID_Relacionado In facturaSAT.UUIDRelacionados
					comando = New SqlCommand("Insert into cfdiRelacionado (Serie, Folio, uuid) Values(@Serie, @Folio, @UUID_Relacionado)", conexion)
					comando.Transaction = transaccion
					comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
					comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
					comando.Parameters.AddWithValue("@UUID_Relacionado", UUID_Relacionado)
					comando.ExecuteNonQuery()
				Next
			End If

			Dim Regimen As String = String.Empty
			Dim Rfc_Emisor As String = String.Empty
			Dim Empresa_Emisor As String = String.Empty
			' Emitter data comes from the first TbaParametros row. A NULL c_RegimenFiscal is
			' replaced by '601' before it is stored.
			comando = New SqlCommand("Select RFC, Empresa, isnull(c_RegimenFiscal,'601') as Regimen  From TbaParametros", conexion)
			comando.Transaction = transaccion
			Using DataReader = comando.ExecuteReader
				DataReader.Read()
				Rfc_Emisor = DataReader("RFC")
				Empresa_Emisor = DataReader("Empresa")
				Regimen = DataReader("Regimen")
			End Using

			'Guardar Emisor
			existeRegistro = False
			' The emitter row is written only when none exists for this Serie+Folio. An existing
			' row is kept unchanged and is the one read for the XML.
			comando = New SqlCommand("select * from cfdiEmisor where Serie = @Serie And Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					existeRegistro = True
				Else
					existeRegistro = False
				End If
			End Using

			' The insert runs only when the check above found no cfdiEmisor row for this
			' Serie+Folio.
			If Not existeRegistro Then
				comando = New SqlCommand(" insert into cfdiEmisor (Serie, Folio, RFC, Nombre, RegimenFiscal)" &
							" values(@Serie, @Folio, @RFC, @Nombre, @RegimenFiscal)", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				comando.Parameters.AddWithValue("@RFC", Rfc_Emisor)
				comando.Parameters.AddWithValue("@Nombre", Empresa_Emisor)
				comando.Parameters.AddWithValue("@RegimenFiscal", Regimen)
				comando.ExecuteNonQuery()
			End If


			'Receptor
			comando = New SqlCommand("Select Top 1 RFC,Cliente, IdCliente, RegimenFiscalReceptor, CP  
								From TbaCliente 
								Where IdCliente = @IdCliente", conexion)
			' The customer is looked up by facturaSAT.idcliente, not by factura.IdCliente. If
			' TbaCliente has no match, Read returns False, the first column access throws and the
			' whole invoice rolls back.
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@IdCliente", facturaSAT.idcliente)
			Using DataReader = comando.ExecuteReader
				DataReader.Read()
				facturaSAT.receptorRFC = DataReader("RFC")
				facturaSAT.cliente = DataReader("Cliente")
				facturaSAT.cliente_cp = DataReader("CP")
				facturaSAT.regimen = DataReader("RegimenFiscalReceptor")
			End Using

			' This is the same keep-if-present rule as the emitter. An existing cfdiReceptor row
			' keeps its Nombre, UsoCFDI and regime, and only its RFC is refreshed before the XML
			' read.
			existeRegistro = False
			comando = New SqlCommand("select * from cfdiReceptor where Serie = @Serie And Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					existeRegistro = True
				Else
					existeRegistro = False
				End If
			End Using

			' The insert runs only when the check above found no cfdiReceptor row for this
			' Serie+Folio.
			If Not existeRegistro Then
				comando = New SqlCommand("Insert into cfdiReceptor
										(Serie, Folio, RFC, Nombre, UsoCFDi, IdCliente,RegimenFiscalReceptor,DomicilioFiscalReceptor) 
									values
										(@Serie, @Folio, @RFC, @Nombre, @UsoCFDi, @IdCliente,@RegimenFiscal,@DomicilioFiscal)", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				comando.Parameters.AddWithValue("@RFC", facturaSAT.receptorRFC)
				comando.Parameters.AddWithValue("@Nombre", facturaSAT.cliente)
				comando.Parameters.AddWithValue("@UsoCFDi", facturaSAT.usoCFDI)
				comando.Parameters.AddWithValue("@IdCliente", facturaSAT.idcliente)
				comando.Parameters.AddWithValue("@RegimenFiscal", facturaSAT.regimen)
				comando.Parameters.AddWithValue("@DomicilioFiscal", facturaSAT.cliente_cp)
				comando.ExecuteNonQuery()
			End If

			'ENCABEZADO
			Dim comp As New Comprobante
			' The header is built from what was stored, not from local variables, so the XML
			' carries exactly the strings and rounding saved in cfdiComprobante. The isnull
			' defaults turn NULL payment fields into empty strings and a NULL TipoCambio into 1.
			comando = New SqlCommand(" Select Version, Serie, Folio, Fecha, isnull(FormaPago,'') as FormaPago, NoCertificado, isnull(CondicionesDePago,'') as CondicionesDePago , Subtotal, isnull(Descuento,0) as  Descuento, Moneda, isnull(TipoCambio,1) as TipoCambio, Total, TipoComprobante, isnull(MetodoPago,'')  as MetodoPago, LugarExpedicion from cfdiComprobante " &
							 " WHERE Serie = @Serie AND Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()

					comp.Version = DataReader("Version")
					' Exportacion is fixed at "01" for every invoice this method issues.
					comp.Exportacion = "01"
					comp.Serie = DataReader("Serie")
					comp.Folio = DataReader("Folio")

					facturaSAT.fecha_factura = DataReader("Fecha")
					' The stored time is formatted to whole seconds, and any fractional part of
					' Date.Now is dropped. facturaSAT.fecha_factura keeps the full value.
					comp.Fecha = facturaSAT.fecha_factura.ToString("yyyy-MM-ddTHH:mm:ss")
					If DataReader("FormaPago") <> String.Empty Then comp.FormaPago = DataReader("FormaPago")
					If DataReader("MetodoPago") <> String.Empty Then comp.MetodoPago = DataReader("MetodoPago")
					' XmlSerializer writes an optional value only when its matching *Specified
					' flag is True. Both flags are set here whether or not a value was copied
					' above.
					comp.FormaPagoSpecified = True
					comp.MetodoPagoSpecified = True

					comp.NoCertificado = DataReader("NoCertificado")
					If DataReader("CondicionesDePago") <> String.Empty Then comp.CondicionesDePago = DataReader("CondicionesDePago")

					comp.SubTotal = Format(CDbl(DataReader("Subtotal")), "###0.00")
					If DataReader("Descuento") > 0 Then
						comp.Descuento = CDec(DataReader("Descuento"))
					End If
					comp.Moneda = DataReader("Moneda")

					' A rate equal to TIPO_CAMBIO_DEFAULT leaves TipoCambioSpecified False, so the
					' attribute is left out of the XML. Any other rate is written with four
					' decimals, so 17.5 becomes "17.5000".
					If DataReader("TipoCambio") = TIPO_CAMBIO_DEFAULT Then
						comp.TipoCambioSpecified = False
						comp.TipoCambio = DataReader("TipoCambio")
					Else
						comp.TipoCambioSpecified = True
						comp.TipoCambio = Format(DataReader("TipoCambio"), "##0.0000")
					End If

					comp.Total = Format(CDbl(DataReader("Total")), "###0.00")
					comp.TipoDeComprobante = DataReader("TipoComprobante")
					comp.LugarExpedicion = DataReader("LugarExpedicion")
				End If
			End Using

			'CFDIRelacionados
			Dim cfdirelacionados = New List(Of ComprobanteCfdiRelacionados)
			'Por cada relación
			Dim cfdirelacionado = New ComprobanteCfdiRelacionados
			' One ComprobanteCfdiRelacionados is built per TipoRelacion row. Each gets every UUID
			' stored for this Serie+Folio. The relation step writes one TipoRelacion row, so
			' normally there is one group.
			comando = New SqlCommand("select TipoRelacion from cfdiRelacionados WHERE Serie = @Serie AND Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					Do While DataReader.Read
						cfdirelacionado = New ComprobanteCfdiRelacionados
						cfdirelacionado.TipoRelacion = DataReader("TipoRelacion")
						Dim listarel As New List(Of ComprobanteCfdiRelacionadosCfdiRelacionado)
						Dim relacionado As New ComprobanteCfdiRelacionadosCfdiRelacionado
						' The inner reader is opened while the outer reader is still positioned on
						' its row. Reassigning comando does not affect the outer reader, which
						' keeps its own command.
						comando = New SqlCommand("select uuid as UUID_Relacionado from cfdiRelacionado WHERE Serie = @Serie AND Folio = @Folio", conexion)
						comando.Transaction = transaccion
						comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
						comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
						Using DataReader2 = comando.ExecuteReader
							If DataReader2.HasRows Then
								Do While DataReader2.Read
									relacionado = New ComprobanteCfdiRelacionadosCfdiRelacionado
									relacionado.UUID = DataReader2("UUID_Relacionado")
									listarel.Add(relacionado)
								Loop
								' The array is assigned only when UUIDs exist, so a relation
								' without UUIDs is serialized with CfdiRelacionado left unset.
								cfdirelacionado.CfdiRelacionado = listarel.ToArray
							End If
						End Using
						cfdirelacionados.Add(cfdirelacionado)
					Loop
					comp.CfdiRelacionados = cfdirelacionados.ToArray
				End If
			End Using

			'Emisor
			Dim emisor = New ComprobanteEmisor
			' When no cfdiEmisor row is found, comp.Emisor is still assigned, just with empty
			' properties.
			comando = New SqlCommand("Select RFC, Nombre, RegimenFiscal  From cfdiEmisor WHERE Serie = @Serie AND Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()

					emisor.Rfc = DataReader("RFC")
					emisor.Nombre = DataReader("Nombre")
					emisor.RegimenFiscal = DataReader("RegimenFiscal")
				End If
			End Using

			comp.Emisor = emisor

			Dim receptor = New ComprobanteReceptor
			' The receptor RFC is refreshed from TbaCliente before being read, so the XML and the
			' file names carry the customer's current RFC. The read below trims it and drops dashes.
			comando = New SqlCommand(" UPDATE cfdiReceptor SET RFC = (SELECT RFC FROM TbaCliente WHERE IdCliente = cfdiReceptor.IdCliente) WHERE Serie = @Serie AND Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			comando.ExecuteNonQuery()

			comando = New SqlCommand(" Select RFC, Nombre, UsoCFDI, RegimenFiscalReceptor, DomicilioFiscalReceptor From cfdiReceptor WHERE Serie = @Serie AND Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			' The RFC is trimmed and its dashes removed, so " ABC-123 " becomes "ABC123". Nombre,
			' UsoCFDI, regime and postal code are copied unchanged.
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()

					receptor.Rfc = Replace(Trim(DataReader("RFC")), "-", "")
					receptor.Nombre = DataReader("Nombre")
					receptor.UsoCFDI = DataReader("UsoCFDI")
					receptor.RegimenFiscalReceptor = DataReader("RegimenFiscalReceptor")
					receptor.DomicilioFiscalReceptor = DataReader("DomicilioFiscalReceptor")
				End If
			End Using

			comp.Receptor = receptor

			Dim conceptos = New List(Of ComprobanteConcepto)

			' Tipo 1 concepts are read in IdConcepto order, so that column sets their order in the
			' XML. Zero-quantity lines were deleted earlier and do not appear.
			If facturaSAT.tipo_factura = 1 Then
				comando = New SqlCommand("Select isnull(ClaveProdServ,'01010101') as ClaveProdServ , isnull(LTRIM(RTRIM(NoIdentificacion)),'')
									AS NoIdentificacion, ISNULL(Cantidad,1) as Cantidad, ClaveUnidad, isnull(Unidad,'') as Unidad,
									Descripcion, ValorUnitario, Importe, TasaOCuota1,Importe1, isnull(ClaveCatastral,'') as CuentaPredial,
									Importe3, TasaoCuota3, Importe3,Importe4, TasaoCuota4, Importe4
								From cfdiConceptos  Where Serie = @Serie and Folio = @Folio order by IdConcepto", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				Using DataReader = comando.ExecuteReader
					If DataReader.HasRows Then

						Do While DataReader.Read()
							Dim conc = New ComprobanteConcepto

							' A NULL Cantidad is read as 1 through ISNULL and is then formatted to
							' three decimals, so 1 becomes "1.000".
							conc.Cantidad = Format(Math.Round(DataReader("Cantidad"), 3), "###0.000")
							conc.ClaveProdServ = DataReader("ClaveProdServ")
							conc.ClaveUnidad = DataReader("ClaveUnidad")
							conc.Descripcion = DataReader("Descripcion")
							conc.Importe = Format(Math.Round(DataReader("Importe"), 2), "###0.00")

							If Not DataReader("NoIdentificacion") = String.Empty Then
								conc.NoIdentificacion = DataReader("NoIdentificacion")
							End If

							If DataReader("Unidad") <> String.Empty Then
								conc.Unidad = DataReader("Unidad")
							End If

							conc.ValorUnitario = Format(DataReader("ValorUnitario"), "###0.0000")

							' ObjetoImp "02" is set on every concept of both types, and each
							' concept gets an Impuestos block.
							conc.ObjetoImp = "02"

							'-----------Impuestos-------------
							'  Traslados
							Dim impuConceptos = New ComprobanteConceptoImpuestos
							Dim listimptra = New List(Of ComprobanteConceptoImpuestosTraslado)
							Dim imptra = New ComprobanteConceptoImpuestosTraslado
							' The transfer uses the recomputed Importe as its base and the
							' Importe1 recomputed from it. With 3703.70 at 0.16, the base is
							' "3703.70" and the amount is 592.59.
							imptra.Base = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
							imptra.Importe = DataReader("Importe1")
							imptra.Impuesto = "002"
							imptra.TasaOCuota = DataReader("TasaOCuota1")
							imptra.TipoFactor = "Tasa"
							listimptra.Add(imptra)

							'Ret
							Dim listimpRet = New List(Of ComprobanteConceptoImpuestosRetencion)
							' Every tipo 1 concept gets both withholding entries, slot 3 under
							' "001" and slot 4 under "002", whatever amounts and rates those
							' columns hold for that row.
							Dim impRet = New ComprobanteConceptoImpuestosRetencion
							impRet.Base = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
							impRet.Importe = DataReader("Importe3")
							impRet.Impuesto = "001"
							impRet.TasaOCuota = DataReader("TasaOCuota3")
							impRet.TipoFactor = "Tasa"
							listimpRet.Add(impRet)
							impRet = New ComprobanteConceptoImpuestosRetencion
							impRet.Base = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
							impRet.Importe = DataReader("Importe4")
							impRet.Impuesto = "002"
							impRet.TasaOCuota = DataReader("TasaOCuota4")
							impRet.TipoFactor = "Tasa"
							listimpRet.Add(impRet)

							' A CuentaPredial entry is added only for a non-empty cadastral key.
							' Otherwise the concept gets an empty array.
							Dim CuentaPredial As New List(Of ComprobanteConceptoCuentaPredial)
							If DataReader("CuentaPredial") <> String.Empty Then
								Dim cue = New ComprobanteConceptoCuentaPredial
								cue.Numero = DataReader("CuentaPredial")
								CuentaPredial.Add(cue)
							End If

							conc.CuentaPredial = CuentaPredial.ToArray

							impuConceptos.Retenciones = listimpRet.ToArray
							impuConceptos.Traslados = listimptra.ToArray
							conc.Impuestos = impuConceptos

							conceptos.Add(conc)
						Loop
					End If
				End Using

				comp.Conceptos = conceptos.ToArray
			ElseIf facturaSAT.tipo_factura = 2 Then
				' Tipo 2 reads the same columns except the withholding slots, and its concepts
				' carry only the transfer list.
				comando = New SqlCommand("Select isnull(ClaveProdServ,'01010101') as ClaveProdServ , isnull(LTRIM(RTRIM(NoIdentificacion)),'')
										AS NoIdentificacion, ISNULL(Cantidad,1) as Cantidad, ClaveUnidad, isnull(Unidad,'') as Unidad,
										Descripcion, ValorUnitario, Importe, TasaOCuota1,Importe1, isnull(ClaveCatastral,'') as CuentaPredial
									From cfdiConceptos  
									Where Folio = @Folio and Serie = @Serie 
									order by IdConcepto", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				Using DataReader = comando.ExecuteReader
					If DataReader.HasRows Then

						Do While DataReader.Read()
							Dim conc = New ComprobanteConcepto

							conc.Cantidad = Format(Math.Round(DataReader("Cantidad"), 3), "###0.000")
							conc.ClaveProdServ = DataReader("ClaveProdServ")
							conc.ClaveUnidad = DataReader("ClaveUnidad")
							conc.Descripcion = DataReader("Descripcion")
							conc.Importe = Format(Math.Round(DataReader("Importe"), 2), "###0.00")

							If Not DataReader("NoIdentificacion") = String.Empty Then
								conc.NoIdentificacion = DataReader("NoIdentificacion")
							End If

							If DataReader("Unidad") <> String.Empty Then
								conc.Unidad = DataReader("Unidad")
							End If

							conc.ValorUnitario = Format(DataReader("ValorUnitario"), "###0.0000")

							conc.ObjetoImp = "02"

							'-----------Impuestos-------------
							'  Traslados
							Dim impuConceptos = New ComprobanteConceptoImpuestos
							Dim listimptra = New List(Of ComprobanteConceptoImpuestosTraslado)
							Dim imptra = New ComprobanteConceptoImpuestosTraslado
							imptra.Base = Format(Math.Round(DataReader("Importe"), 2), "###0.00")
							imptra.Importe = DataReader("Importe1")
							imptra.Impuesto = "002"
							imptra.TasaOCuota = DataReader("TasaOCuota1")
							imptra.TipoFactor = "Tasa"
							listimptra.Add(imptra)

							Dim CuentaPredial As New List(Of ComprobanteConceptoCuentaPredial)
							If DataReader("CuentaPredial") <> String.Empty Then
								Dim cue = New ComprobanteConceptoCuentaPredial
								cue.Numero = DataReader("CuentaPredial")
								CuentaPredial.Add(cue)
							End If

							conc.CuentaPredial = CuentaPredial.ToArray

							impuConceptos.Traslados = listimptra.ToArray

							conc.Impuestos = impuConceptos

							conceptos.Add(conc)
						Loop
					End If
				End Using

				comp.Conceptos = conceptos.ToArray
			End If

			'Impuestos
			Dim imp = New ComprobanteImpuestos
			' The transferred total is set only when positive. A stored NULL or 0 leaves
			' TotalImpuestosTrasladados unset for tipo 2, while tipo 1 overwrites it further on.
			comando = New SqlCommand(" Select isnull(TotalImpuestosTrasladados,0) as TotalImpuestosTrasladados" &
								" From cfdiTotalImpuestosTrasladados" &
								" WHERE Serie = @Serie And Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()

					If DataReader("TotalImpuestosTrasladados") > 0 Then
						imp.TotalImpuestosTrasladados = Format(Math.Round(DataReader("TotalImpuestosTrasladados"), 2), "###0.00")
					End If

				End If
			End Using

			comp.Impuestos = imp
			' For tipo 1, TotalImpuestosTrasladados is replaced by the sum of cfdiTraslados. That
			' equals the SUM(Importe1) stored in cfdiTotalImpuestosTrasladados, because both add the same concept rows.
			If facturaSAT.tipo_factura = 1 Then
				'Retenciones
				comando = New SqlCommand("Select Sum(Importe) as Retencion from cfdiRetenciones where folio = @Folio and Serie = @Serie", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				Using DataReader = comando.ExecuteReader
					DataReader.Read()
					' The sum covers the cfdiRetenciones rows written for this invoice. With
					' 100.00 and 106.67 it gives 206.67.
					comp.Impuestos.TotalImpuestosRetenidos = DataReader("Retencion")
				End Using

				'Traslados
				comando = New SqlCommand("Select Sum(Importe) as Traslado FROM cfdiTraslados where folio = @Folio and Serie = @Serie", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				Using DataReader = comando.ExecuteReader
					DataReader.Read()
					comp.Impuestos.TotalImpuestosTrasladados = DataReader("Traslado")
				End Using

				'Ret
				Dim ListRet = New List(Of ComprobanteImpuestosRetencion)
				Dim Ret As ComprobanteImpuestosRetencion
				' One header-level withholding is added per cfdiRetenciones row, carrying only its
				' amount and tax code, with no base or rate.
				comando = New SqlCommand("Select Importe, Impuesto From cfdiRetenciones where folio = @Folio and serie = @Serie", conexion)
				comando.Transaction = transaccion
				comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
				comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
				Using DataReader = comando.ExecuteReader
					If DataReader.HasRows Then
						Do While DataReader.Read
							Ret = New ComprobanteImpuestosRetencion
							Ret.Importe = DataReader("Importe")
							Ret.Impuesto = DataReader("Impuesto")
							ListRet.Add(Ret)
						Loop
					End If
				End Using

				comp.Impuestos.Retenciones = ListRet.ToArray
			End If

			Dim ListTras = New List(Of ComprobanteImpuestosTraslado)
			Dim Tras As ComprobanteImpuestosTraslado
			' Both types take their header transfer list from cfdiTraslados, one entry per rate.
			' TasaOCuota 0.16 is formatted as "0.160000", and Base 1500 as "1500.00".
			comando = New SqlCommand("Select Impuesto, TipoFactor, TasaOCuota, Importe, Base From cfdiTraslados WHERE Serie = @Serie And Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)

			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					Do While DataReader.Read
						Tras = New ComprobanteImpuestosTraslado
						Tras.Importe = DataReader("Importe")
						Tras.TipoFactor = DataReader("TipoFactor")
						Tras.TasaOCuota = Format(CDec(DataReader("TasaOCuota")), "###0.000000")
						Tras.Impuesto = DataReader("Impuesto")
						Tras.Base = Format(CDec(DataReader("Base")), "###0.00")
						ListTras.Add(Tras)
					Loop
				End If
			End Using
			comp.Impuestos.Traslados = ListTras.ToArray

			' File paths are built as folder + emitter RFC in upper case + "_" + serie + folio +
			' "_". A NULL LeyendaDocumento falls back to the default legend text in the query.
			comando = New SqlCommand(" Select RutaCFD,RutaPDF, RutaCFDI, RutaErrores,RFC , ISNULL(LeyendaDocumento, 'Este Documento es una representación impresa de un CFDI') as LeyendaDocumento  from Tbaparametros", conexion)
			comando.Transaction = transaccion
			Using DataReader = comando.ExecuteReader
				DataReader.Read()
				facturaSAT.archivo_CFD = DataReader("RutaCFD") + DataReader("RFC").ToString.ToUpper + "_" + facturaSAT.serie_factura + facturaSAT.folio_factura + "_"
				facturaSAT.archivo_PDF = DataReader("rutapdf") + DataReader("RFC").ToString.ToUpper + "_" + facturaSAT.serie_factura + facturaSAT.folio_factura + "_"
				facturaSAT.archivo_timbrar = DataReader("RutaCFDI") + DataReader("RFC").ToString.ToUpper + "_" + facturaSAT.serie_factura + facturaSAT.folio_factura + "_"
				facturaSAT.archivo_errores = DataReader("RutaErrores") + DataReader("RFC").ToString.ToUpper + "_" + facturaSAT.serie_factura + facturaSAT.folio_factura + "_"
				facturaSAT.leyendaComprobante = DataReader("LeyendaDocumento")
			End Using

			comando = New SqlCommand("Select RFC from cfdiReceptor WHERE Folio = @Folio And Serie = @Serie", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			Using DataReader = comando.ExecuteReader
				DataReader.Read()
				' The receptor RFC, trimmed and upper-cased, is appended with its dashes removed.
				' Serie "A", folio 15, emitter "EMI" and receptor "REC-1" give RutaCFD +
				' "EMI_A15_REC1.XML". The PDF path differs only by its ".PDF" extension.
				facturaSAT.archivo_CFD += Replace(Trim(DataReader("RFC")).ToUpper + ".XML", "-", "")
				facturaSAT.archivo_PDF += Replace(Trim(DataReader("RFC")).ToUpper + ".PDF", "-", "")
				facturaSAT.archivo_timbrar += Replace(Trim(DataReader("RFC")).ToUpper + ".XML", "-", "")
				facturaSAT.archivo_errores += Replace(Trim(DataReader("RFC")).ToUpper + ".XML", "-", "")
			End Using

			' The unsigned XML must be on disk first, because the XSLT below reads the file, not
			' comp. The second CrearXML40 overwrites the same file once the seal is set.
			CrearXML40(facturaSAT.archivo_CFD, comp)

			'Genera cadena original para la factura
			Dim Cadena_Original As String = String.Empty
			' The stylesheet is loaded from this fixed local path, so the file must exist on the
			' machine that runs the method.
			Dim archivoXSLT As String = "C:\XML\xslt40\cadenaoriginal_4_0.xslt"


			' Passing True enables debugging support in XslCompiledTransform. It does not change
			' the text the transform produces.
			Dim xsltd = New System.Xml.Xsl.XslCompiledTransform(True)

			xsltd.Load(archivoXSLT)

			Using writer As New StringWriter()
				Using xmlWriter As XmlWriter = XmlWriter.Create(writer, xsltd.OutputSettings)
					' The input is the XML file path, not comp. The chain text is written with the
					' stylesheet's own output settings and collected in the StringWriter.
					xsltd.Transform(facturaSAT.archivo_CFD, xmlWriter)
					Cadena_Original = writer.ToString()
				End Using
			End Using

			'Obtiene Certificado y Llave privada
			Dim rutaKey As String = String.Empty
			Dim rutaCerti As String = String.Empty
			Dim rutaPassword As String = String.Empty
			Dim password As String = String.Empty

			'Rutas de firma
			comando = New SqlCommand("select RutaCertificado, Rutakey, RutaLlavePrivada from TbaParametrosCer", conexion)
			comando.Transaction = transaccion
			Using DataReader = comando.ExecuteReader
				DataReader.Read()
				rutaCerti = DataReader("RutaCertificado")
				rutaKey = DataReader("Rutakey")
				rutaPassword = DataReader("RutaLlavePrivada")
			End Using
			' The value returned for RutaLlavePrivada is the password that Sellar receives along
			' with the key path.
			password = leeLlavePrivada(rutaPassword)

			' The four variables are cleared so that noCertificado, which goes into comp, comes
			' only from this second leerCER call on rutaCerti.
			noCertificado = String.Empty
			keyPem = String.Empty
			rutaLlavePrivada = String.Empty
			passLlave = String.Empty
			Call SelloDigital.leerCER(rutaCerti, keyPem, rutaLlavePrivada, passLlave, noCertificado)

			' The seal is computed over Cadena_Original, taken from the file written first. After
			' that point, changing any comp field that the stylesheet copies into the chain would
			' leave the seal not matching the final XML. Sello and Certificado themselves are not
			' part of the chain.
			comp.NoCertificado = noCertificado
			Dim sello As New SelloDigital()
			' The certificate is read from rutaCerti, and the seal is computed from the chain, the
			' key file and the password.
			comp.Certificado = sello.Certificado(rutaCerti)
			comp.Sello = sello.Sellar(Cadena_Original, rutaKey, password)

			facturaSAT.sello = comp.Sello
			facturaSAT.CadOriginal = Cadena_Original
			facturaSAT.certificado = comp.Certificado
			facturaSAT.numCertificado = comp.NoCertificado
			' This second CrearXML40 call writes the sealed XML over the unsigned file. Its return
			' value is stored as cadena_xml.
			facturaSAT.cadena_xml = CrearXML40(facturaSAT.archivo_CFD, comp)

			' The header row is re-read by idfacturacion. facturaTC is replaced by the stored
			' TipoC as a Double instead of the formatted string. CtaBancaria and Banco become
			' empty strings when NULL.
			comando = New SqlCommand("Select f.IdCliente, F.SubTotal, f.Iva, f.Condicion, f.TipoC, dbo.c_MetodoDePago(C.IdCliente) as metodoPago,
									c.CtaBancaria, c.Banco, c_TipoRelacion, f.c_FormaPago, f.c_UsoCFDI
								from TbaFacturacionServiciosDetallada f inner join TbaCliente c
									on f.IdCliente = c.IdCliente
								where IdFacturacionServicioDetallada= @IdFacturacion ", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@IdFacturacion", facturaSAT.idfacturacion)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()
					facturaSAT.condicion = DataReader("Condicion")
					facturaSAT.facturaTC = CDbl(DataReader("TipoC"))
					If IsDBNull(DataReader("CtaBancaria")) Then facturaSAT.cuenta_bancaria = String.Empty Else facturaSAT.cuenta_bancaria = DataReader("CtaBancaria")
					If IsDBNull(DataReader("Banco")) Then facturaSAT.banco = String.Empty Else facturaSAT.banco = DataReader("Banco")

				End If
			End Using

			comando = New SqlCommand("Select RFC, IdCliente, UsoCFDI From cfdiReceptor  Where Serie = @Serie and Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()
					' facturaSAT is refreshed from cfdiReceptor, so receptorRFC now holds the
					' refreshed RFC without dashes.
					facturaSAT.receptorRFC = Replace(Trim(DataReader("RFC")), "-", "")
					facturaSAT.idcliente = DataReader("IdCliente")
					facturaSAT.usoCFDI = DataReader("UsoCFDI")
				End If
			End Using

			comando = New SqlCommand("SELECT RFC FROM CfdiEmisor where Serie = @Serie and Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()
					facturaSAT.emisorRFC = DataReader("RFC")
				End If
			End Using

			' subtotal, version and total are reloaded from cfdiComprobante, replacing the 0 set
			' earlier. metod_pago takes the FormaPago column, which holds the metod_pago value
			' written at the header insert.
			comando = New SqlCommand("Select SubTotal,FormaPago, Version, total From cfdiComprobante Where Serie = @Serie and Folio = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()
					facturaSAT.subtotal = DataReader("SubTotal")
					facturaSAT.metod_pago = DataReader("FormaPago")
					facturaSAT.versionXML = DataReader("Version")
					facturaSAT.total_factura = CDbl(DataReader("Total"))
				End If
			End Using

			comando = New SqlCommand(" Select totalimpuestostrasladados From cfdiTotalImpuestosTrasladados Where Serie = @Serie and Folio  = @Folio", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			Using DataReader = comando.ExecuteReader
				If DataReader.HasRows Then
					DataReader.Read()
					' Here the stored value is copied unchanged, so it stays NULL when the invoice
					' has no concepts.
					facturaSAT.totalimpuestostrasladados = DataReader("totalimpuestostrasladados")
				End If
			End Using

			' The TbaFacturasSAT row records the issued invoice. Monto stores the subtotal, for
			' example "1000.00", and Impuesto stores the transferred total, "160.00". Estado is
			' set to 1, and Fecha is the date part of facturaSAT.fechaHora as supplied by the
			' caller. The identity of the new row is returned as IdFacturaSat.
			comando = New SqlCommand("Insert into TbaFacturasSAT 
									(RFC, Serie, Folio, FechaHora, Monto, Impuesto, Estado, Efecto,IdCliente, Fecha,
									IdFacturacion, ArchivoTimbrar, ArchivoPDF, LeyendaComprobante, ArchivoErrores, 
									ArchivoCFD, MetodoPago, CtaBancaria, Banco, VersionXML) 
								values 
									(@RFC, @Serie, @Folio, @FechaHora, @Monto, @Impuesto, @Estado, @Efecto,@IdCliente, @Fecha,
									@IdFacturacion, @ArchivoTimbrar, @ArchivoPDF, @LeyendaComprobante, @ArchivoErrores, 
									@ArchivoCFD, @MetodoPago, @CtaBancaria, @Banco, @VersionXML) 
								SELECT CAST(SCOPE_IDENTITY() AS INT) ", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@RFC", facturaSAT.receptorRFC)
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			comando.Parameters.AddWithValue("@FechaHora", DateTime.Now)
			comando.Parameters.AddWithValue("@Monto", Format(facturaSAT.subtotal, "###0.00"))
			comando.Parameters.AddWithValue("@Impuesto", Format(facturaSAT.totalimpuestostrasladados, "###0.00"))
			comando.Parameters.AddWithValue("@Estado", 1)
			comando.Parameters.AddWithValue("@Efecto", facturaSAT.TipoComprobante)
			comando.Parameters.AddWithValue("@IdCliente", facturaSAT.idcliente)
			comando.Parameters.AddWithValue("@Fecha", CDate(facturaSAT.fechaHora).Date)
			comando.Parameters.AddWithValue("@IdFacturacion", facturaSAT.idfacturacion)
			comando.Parameters.AddWithValue("@ArchivoTimbrar", facturaSAT.archivo_timbrar)
			comando.Parameters.AddWithValue("@ArchivoPDF", facturaSAT.archivo_PDF)
			comando.Parameters.AddWithValue("@LeyendaComprobante", facturaSAT.leyendaComprobante)
			comando.Parameters.AddWithValue("@ArchivoErrores", facturaSAT.archivo_errores)
			comando.Parameters.AddWithValue("@ArchivoCFD", facturaSAT.archivo_CFD)
			comando.Parameters.AddWithValue("@XMLServidor", DBNull.Value)
			comando.Parameters.AddWithValue("@MetodoPago", facturaSAT.metod_pago)
			comando.Parameters.AddWithValue("@CtaBancaria", IIf(facturaSAT.cuenta_bancaria Is String.Empty, DBNull.Value, facturaSAT.cuenta_bancaria))
			comando.Parameters.AddWithValue("@Banco", IIf(facturaSAT.banco Is String.Empty, DBNull.Value, facturaSAT.banco))
			comando.Parameters.AddWithValue("@VersionXML", facturaSAT.versionXML)
			Using DataReader = comando.ExecuteReader
				DataReader.Read()
				facturaSAT.IdFacturaSat = DataReader.GetValue(0)
			End Using

			' The related UUIDs are copied, keyed by Serie+Folio, into TbafacturasSAT_UUIDR
			' alongside the cfdiRelacionado rows written earlier.
			If Not facturaSAT.UUIDRelacionados Is Nothing Then
				Dim UUID_Relacionado As String
				For Each UUID_Relacionado In facturaSAT.UUIDRelacionados
					comando = New SqlCommand("Insert into TbafacturasSAT_UUIDR(Serie, Folio, UUID) Select @Serie, @Folio, @UUID", conexion)
					comando.Transaction = transaccion
					comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
					comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
					comando.Parameters.AddWithValue("@UUID", UUID_Relacionado)
					comando.ExecuteNonQuery()
				Next
			End If

			' The source header gets a text folio built as serie, a space, then folio, so serie
			' "A" and folio "15" give "A 15". Its Status becomes "Emitida".
			comando = New SqlCommand("update TbaFacturacionServiciosDetallada 
									SET Folio = @Serie+' '+@Folio,
									Status = @Estado 
								where IdFacturacionServicioDetallada = @IdFacturacion", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.Parameters.AddWithValue("@Estado", "Emitida")
			comando.Parameters.AddWithValue("@IdFacturacion", facturaSAT.idfacturacion)
			comando.ExecuteNonQuery()

			' FolioActual advances only here, after every other step has succeeded, so a rollback
			' leaves the folio unused. Once FolioActual passes FolioFinal the series stops
			' matching the serie and folio query. With FolioFinal 500, issuing folio 500 leaves 501 and the series is
			' skipped.
			comando = New SqlCommand("Update TbaParametrosSeries Set FolioActual = FolioActual + 1 " &
									 " Where Serie = @Serie", conexion)
			' The Where clause filters only on Serie, so every TbaParametrosSeries row sharing
			' that Serie advances together.
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
			comando.ExecuteNonQuery()

			' This clears the Bloqueado=1 set after folio selection, so the committed rows end
			' with Bloqueado 0.
			comando = New SqlCommand("Update TbaParametrosSeries Set Bloqueado= 0", conexion)
			comando.Transaction = transaccion
			comando.ExecuteNonQuery()

			' On success the method returns here, so the Catch runs only after a failure.
			transaccion.Commit()
			' Closes the connection only after a successful Commit. The failure path closes it
			' through SQLConexion.CerrarConexion instead.
			conexion.Close()
			Return facturaSAT

		Catch ex As Exception
			' Rollback undoes every row and the folio increment, but the XML file written by
			' CrearXML40 stays on disk. The exception goes on to the caller once the connection is
			' closed.
			If transaccion IsNot Nothing Then transaccion.Rollback()
			conexion = SQLConexion.CerrarConexion
			' Throw with no operand rethrows the same exception and keeps its original stack
			' trace.
			Throw
		End Try
	End Function
End Class
