Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Linq
Imports <xmlns:cfdi="http://www.sat.gob.mx/cfd/4">
Imports <xmlns:tfd="http://www.sat.gob.mx/TimbreFiscalDigital">

''' <summary>
''' Drives the invoice screen for several companies and checks the folio counter, the saved rows,
''' the stamped XML and its seal, the QR text and the mail sent.
''' </summary>
Public Class FacturacionTests

    ''' <summary>
    ''' Logs in to the company and opens Facturación from the menu.
    ''' </summary>
    Private Function Abrir(empresa As String) As FormFacturacion
        Entrar(empresa)
        Principal().FacturacionDetalladaToolStripMenuItem.PerformClick()
        Return Pantalla(Of FormFacturacion)()
    End Function

    ''' <summary>Types a grid line cell by cell (Codigo Fiscal, Unidad, Cantidad, Descripcion, Precio), ending each edit.</summary>
    Private Sub Renglon(f As FormFacturacion, ParamArray valores As String())
        Dim g = f.gridFacturas
        ' The blank row at the end becomes a real row once its first cell is typed; the captured
        ' index keeps every later cell on that same row.
        Dim fila = g.NewRowIndex
        ' Columns 1 to n take the values in order and column 0 is left alone; EndEdit commits each
        ' cell so the form's handling for that column runs, and DoEvents lets queued UI work
        ' finish before the next cell.
        For c = 1 To valores.Length
            g.CurrentCell = g(c, fila)
            g.BeginEdit(True)
            g.EditingControl.Text = valores(c - 1)
            g.EndEdit()
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>Fills the header for the client and enters a rent, a service and a line without price.</summary>
    Private Sub Llenar(f As FormFacturacion, cliente As Integer)
        ' Keys are set by value, so the choice does not depend on list order; Inmueble is set only
        ' when the company enables it.
        f.dropClientes.SelectedValue = cliente
        f.dropCondicion.SelectedIndex = 0
        f.dropUSOCFDI.SelectedValue = "G03"
        f.dropFormapago.SelectedValue = "03"
        f.dropMetodoPago.SelectedValue = "PUE"
        If f.dropInmueble.Enabled Then f.dropInmueble.SelectedIndex = 0
        f.dropMoneda.SelectedValue = "MXN"
        f.txtTC.Text = "1"
        Renglon(f, "80131500", "MES", "1", "Renta de enero", "10000")
        Renglon(f, "80131502", "ACTIVIDAD", "2", "Mantenimiento", "500")
        ' A zero-price line is still billed: the XML checks below expect three concepts.
        Renglon(f, "80131502", "PIEZA", "1", "Llave de acceso", "0")
    End Sub

    Private Function Folio() As Integer
        ' Reading series A's current folio before and after a save shows whether the save consumed
        ' a number.
        Return Modales.Valor("select FolioActual from TbaParametrosSeries where Serie = 'A'")
    End Function

    ''' <summary>How many messages smtp4dev holds with this subject and two attachments.</summary>
    Private Function Correos(asunto As String) As Integer
        Using w As New Net.WebClient
            Dim lista = w.DownloadString("http://127.0.0.1:5080/api/messages?pageSize=1000")
            ' Matches are counted in the raw JSON by regex, with the subject placed unescaped in
            ' the pattern, so subjects must hold no regex metacharacters.
            Return Text.RegularExpressions.Regex.Matches(lista, """subject"":""" & asunto & """,""attachmentCount"":2").Count
        End Using
    End Function

    ''' <summary>
    ''' One company withholds and has a property-tax account, the other neither: 11000 + 1760 =
    ''' 12760 with no retention, and 12760 - 2273.34 = 10486.66; Nothing expects both attributes
    ''' absent.
    ''' </summary>
    <Theory>
    <InlineData("Luis Lopez", "10486.66", "2273.34", "001002003")>
    <InlineData("Obras del Valle", "12760.00", Nothing, Nothing)>
    Public Sub LaFacturaSeGuardaTimbraImprimeYEnvia(empresa As String, total As String, retenidos As String, predial As String)
        Dim f = Abrir(empresa)
        ' An earlier invoice, cancelled at the tax authority, to link by serie and folio.
        Dim uuidCancelado = Guid.NewGuid().ToString().ToUpper()
        ' A folio-0 row with a fresh UUID gives the Enter lookup on serie and folio something to
        ' link.
        Modales.Valor("insert into TbaFacturasSAT (Serie, Folio, Estado) values ('A', 0, 0) insert into TbaFacturasSATCFDI (Serie, Folio, UUID) values ('A', 0, @p)", uuidCancelado)
        ' inicio lies one second before the save and bounds the seal image's write time checked at
        ' the end.
        Dim n = Folio(), enviados = Correos("Folio factura: " & n), inicio = Now.AddSeconds(-1)
        Using d As New Dialogos With {.Respuesta = DialogResult.Cancel}
            Llenar(f, 1)
            f.dropSerie.SelectedIndex = 0
            f.txtFolioCancelado.Text = "0"
            Modales.Tecla(f.txtFolioCancelado, Keys.Enter)
            ' Enter on the folio fills gridUUID with the linked UUID in column 1.
            Assert.Equal(uuidCancelado, f.gridUUID(1, 0).Value)
            ' MES is stored as code MON; 2 x 500 = 1000; the rent base 10000 + 1000 = 11,000, and
            ' ISR withheld is 10% of it, 1,100.
            Assert.Equal("MON", f.gridFacturas("clClaveUnidad", 0).Value)
            Assert.Equal(1000, CInt(f.gridFacturas("clImporte", 1).Value))
            Assert.Equal("11,000.0000", f.Lbl_RENTA.Text)
            Assert.Equal("1,100.0000", f.Lbl_RETISR.Text)

            f.BtnGuardar.PerformClick()
            Assert.Equal({"Correo enviado correctamente"}, d.Mensajes)
            ' Stamping, then the report, then the mail confirmation, in that order.
            Assert.Equal({"FormTimbra", "FormReportes", "FormMsgBox"}, d.Formas)
        End Using

        Assert.Equal(n + 1, Folio())
        ' RowCount - 1 leaves out the new row, so zero means the lines were cleared.
        Assert.Equal(0, f.gridFacturas.RowCount - 1)
        Assert.Equal(0, f.gridUUID.RowCount)
        Dim xml = XDocument.Load(CStr(Modales.Valor("select ArchivoTimbrar from TbaFacturasSAT where Serie = 'A' and Folio = @p", n)))
        Dim raiz = xml.<cfdi:Comprobante>.Single()
        ' Quantities carry three decimals, and the zero-price line is kept.
        Assert.Equal({"1.000", "2.000", "1.000"}, raiz...<cfdi:Concepto>.Select(Function(c) c.@Cantidad))
        Assert.Equal(total, raiz.@Total)
        ' 1760.00 is 16% of the 11000 base.
        Assert.Equal("1760.00", raiz.<cfdi:Impuestos>.@TotalImpuestosTrasladados)
        Assert.Equal(retenidos, raiz.<cfdi:Impuestos>.@TotalImpuestosRetenidos)
        Assert.All(raiz...<cfdi:Traslado>, Sub(t) Assert.Equal("0.160000", t.@TasaOCuota))
        Assert.Equal(predial, raiz...<cfdi:CuentaPredial>.@Numero)
        Assert.Equal(uuidCancelado, raiz...<cfdi:CfdiRelacionado>.@UUID)

        ' The seal verifies with the certificate over the chain the stylesheet gives.
        Dim xslt As New System.Xml.Xsl.XslCompiledTransform()
        xslt.Load("C:\XML\xslt40\cadenaoriginal_4_0.xslt")
        Dim cadena As New StringWriter()
        ' The chain is rebuilt from the saved XML with the same stylesheet, then checked as an RSA
        ' SHA-256 PKCS#1 signature under the embedded certificate's public key.
        xslt.Transform(xml.CreateReader(), Nothing, cadena)
        Dim cer As New X509Certificate2(Convert.FromBase64String(raiz.@Certificado))
        Assert.True(cer.GetRSAPublicKey().VerifyData(Text.Encoding.UTF8.GetBytes(cadena.ToString()), Convert.FromBase64String(raiz.@Sello), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1))

        Assert.Equal(raiz...<tfd:TimbreFiscalDigital>.@UUID, Modales.Valor("select UUID from TbaFacturasSATCFDI where Serie = 'A' and Folio = @p", n))
        ' The total is padded to 10 integer and 6 decimal digits, so 10486.66 becomes
        ' 0000010486.660000.
        Assert.Equal("https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?re=EKU9003173C9&rr=" & raiz.<cfdi:Receptor>.@Rfc & "&tt=" & CDec(total).ToString("0000000000.000000") &
                     "&id=" & raiz...<tfd:TimbreFiscalDigital>.@UUID & "&fe=" & Right(raiz...<tfd:TimbreFiscalDigital>.@SelloCFD, 8), Modales.Qr())
        ' Three lines each in the detail and concept tables, and one comprobante row.
        Assert.Equal(3, CInt(Modales.Valor("select count(*) from TbaFacturacionServiciosDetalladaDetalle d inner join TbaFacturacionServiciosDetallada f on f.IdFacturacionServicioDetallada = d.IdFacturacionServicioDetallada where f.Folio = @p", "A " & n)))
        Assert.Equal(3, CInt(Modales.Valor("select count(*) from cfdiConceptos where Serie = 'A' and Folio = @p", n)))
        Assert.Equal(1, CInt(Modales.Valor("select count(*) from cfdiComprobante where Serie = 'A' and Folio = @p", n)))
        Assert.True(File.Exists(Modales.Valor("select ArchivoPDF from TbaFacturasSAT where Serie = 'A' and Folio = @p", n)))
        ' The save must rewrite the seal image.
        Assert.True(File.GetLastWriteTime("c:\Punto de Venta\SelloBD.jpg") >= inicio)
        Assert.Equal(enviados + 1, Correos("Folio factura: " & n))
    End Sub

    <Fact>
    Public Sub LaFacturaSeCapturaConElTecladoYElFormularioQuedaEnBlanco()
        Dim f = Abrir("Luis Lopez")
        Dim n = Folio()
        ' Focus starts on Cliente so the key sequence follows the Enter order.
        f.dropClientes.Focus()
        ' Enter walks Cliente, Fecha, Condicion, Uso CFDI, Forma and Metodo de pago, Inmueble, Moneda and
        ' Tipo de cambio, then each row's Codigo fiscal, Unidad, Cantidad, Descripcion and Precio.
        Modales.Teclear("{DOWN}{DOWN}", "{ENTER}", "{ENTER}", "{DOWN}", "{ENTER}", "{DOWN}{DOWN}", "{ENTER}", "{DOWN}", "{ENTER}",
                        "{DOWN}", "{ENTER}", "{DOWN}", "{ENTER}", "{DOWN}", "{ENTER}", "1", "{ENTER}",
                        "80131500", "{ENTER}", "MES", "{ENTER}", "1", "{ENTER}", "Renta de enero", "{ENTER}", "10000", "{ENTER}",
                        "80131502", "{ENTER}", "ACTIVIDAD", "{ENTER}", "2", "{ENTER}", "Mantenimiento", "{ENTER}", "500", "{ENTER}")
        Using New Dialogos With {.Respuesta = DialogResult.Cancel}
            f.BtnGuardar.PerformClick()
        End Using

        Assert.Equal(n + 1, Folio())
        ' The DOWN presses must land on client 1, use G03 and some property.
        Assert.Equal(1, CInt(Modales.Valor("select count(*) from TbaFacturacionServiciosDetallada where Folio = @p and IdCliente = 1 and c_UsoCFDI = 'G03' and IdInmueble is not null", "A " & n)))
        Const detalle = "select count(*) from TbaFacturacionServiciosDetalladaDetalle d inner join TbaFacturacionServiciosDetallada f on f.IdFacturacionServicioDetallada = d.IdFacturacionServicioDetallada where f.Folio = @p"
        Assert.Equal(2, CInt(Modales.Valor(detalle, "A " & n)))
        Assert.Equal(1, CInt(Modales.Valor(detalle & " and d.ClaveProdServ = '80131500' and d.Unidad = 'MON' and d.Cantidad = 1 and d.Concepto = 'Renta de enero' and d.Importe = 10000", "A " & n)))
        ' ACTIVIDAD is stored as ACT, and the amount is 2 x 500 = 1000.
        Assert.Equal(1, CInt(Modales.Valor(detalle & " and d.ClaveProdServ = '80131502' and d.Unidad = 'ACT' and d.Cantidad = 2 and d.Concepto = 'Mantenimiento' and d.Importe = 1000", "A " & n)))
        ' After saving, each combo is back at index -1 with empty text and only the new row
        ' remains.
        Assert.All({f.dropClientes, f.dropCondicion, f.dropUSOCFDI, f.dropFormapago, f.dropMetodoPago, f.dropInmueble, f.dropMoneda},
                   Sub(c) Assert.Equal((-1, ""), (c.SelectedIndex, c.Text)))
        Assert.True(f.gridFacturas.Rows(0).IsNewRow)
    End Sub

    <Fact>
    Public Sub LaCapturaRechazaCodigoInvalidoCamposVaciosYFolioNoCancelado()
        Dim f = Abrir("Juan Lopez")
        Dim n = Folio()
        Using d As New Dialogos With {.Respuesta = DialogResult.Cancel}
            ' An unknown fiscal code is refused and the cell is left empty.
            Renglon(f, "99999999")
            Assert.Null(f.gridFacturas(1, 0).Value)
            f.gridFacturas.CurrentCell = f.gridFacturas(2, 0)
            f.gridFacturas.BeginEdit(True)
            ' The unit cell's editor autocompletes from the unit catalog.
            Assert.Contains("MES", CType(f.gridFacturas.EditingControl, TextBox).AutoCompleteCustomSource.Cast(Of String)())
            f.gridFacturas.EndEdit()

            f.BtnGuardar.PerformClick()
            ' The failed save leaves the grid open for more lines.
            Assert.True(f.gridFacturas.AllowUserToAddRows)

            f.dropSerie.SelectedIndex = 0
            f.txtFolioCancelado.Text = "999"
            Modales.Tecla(f.txtFolioCancelado, Keys.Enter)
            Assert.Equal(0, f.gridUUID.RowCount)
            ' Messages come in the order of the three rejected actions.
            Assert.Equal({"Codigo fiscal no valido", "Los campos marcado en rojo son obligatorios", "Factura no existe o no esta cancelada"}, d.Mensajes)
        End Using
        Assert.Equal(n, Folio())
    End Sub

    <Fact>
    Public Sub SinCertificadoNadaSeGuarda()
        Dim f = Abrir("Bienes Raices Mirador")
        ' The sum over four tables changes if any of them gets a row.
        Const filas = "select (select count(*) from TbaFacturacionServiciosDetallada) + (select count(*) from TbaFacturacionServiciosDetalladaDetalle) + (select count(*) from TbaFacturasSAT) + (select count(*) from cfdiConceptos)"
        Dim n = Folio(), antes = Modales.Valor(filas)
        Try
            Using d As New Dialogos With {.Respuesta = DialogResult.Cancel}
                ' A missing certificate file makes sealing fail; Finally restores the path.
                Modales.Valor("update TbaParametrosCer set RutaCertificado = 'C:\XML\CSD\NoEsta.cer'")
                Llenar(f, 1)
                f.BtnGuardar.PerformClick()
                Assert.Equal(n, Folio())
                Assert.Equal(antes, Modales.Valor(filas))
                ' Nothing is stamped: the error is shown and the form keeps the invoice.
                Assert.Equal({"FormMsgBox"}, d.Formas)
                Assert.StartsWith("Error:  ", d.Mensajes.Single())
                ' The form keeps the invoice, starting with client 1.
                Assert.Equal(1, f.dropClientes.SelectedValue)
            End Using
        Finally
            Modales.Valor("update TbaParametrosCer set RutaCertificado = 'C:\XML\CSD\CSD_Prueba.cer'")
        End Try
    End Sub

    <Fact>
    Public Sub SinDireccionNoHayCorreoNiAvisoYSinServidorSeAvisa()
        Dim f = Abrir("Maria Lopez")
        Dim n = Folio(), enviados = Correos("Folio factura: " & n)
        Using d As New Dialogos With {.Respuesta = DialogResult.Cancel}
            ' For client 2 nothing is mailed and no message shows.
            Llenar(f, 2)
            f.BtnGuardar.PerformClick()
            Assert.Empty(d.Mensajes)
            Assert.Equal(enviados, Correos("Folio factura: " & n))

            Modales.Valor("delete from TbaServidorEmail")
            Try
                ' With the mail server rows deleted, sending is called directly by the invoice id;
                ' Finally inserts the server row again.
                Call New Global.Arrendamiento.Arrendamiento().EnvioCorreoDeFacturas(Modales.Valor("select IdFacturaSAT from TbaFacturasSAT where Serie = 'A' and Folio = @p", n))
                Assert.Equal({"El servidor de correo no esta configurado"}, d.Mensajes)
            Finally
                Modales.Valor("insert into TbaServidorEmail (Host, UserName, Password, Puerto) values ('127.0.0.1', 'facturacion@arrendamiento.example', 'smtp4dev', '2525')")
            End Try
        End Using
    End Sub
End Class
