''' <summary>
''' Drives the client, property and invoice catalog screens through their buttons, keys and menus
''' after logging in, and checks each result on screen and with direct queries against the database.
''' Every save runs inside a Dialogos scope, so the confirmation or error boxes are answered and
''' their texts collected. A second Guardar inside the same scope must add no second message and no
''' second row. New names and keys end in Now.Ticks, so reruns do not meet rows left by earlier
''' runs. The invoice test stamps one invoice under a broken stylesheet, restores the file in a
''' Finally, then reprints that unstamped invoice from the catalog so it gets stamped there.
''' </summary>
Public Class CatalogosTests

    <Fact>
    Public Sub ClienteSeAgregaSeBuscaYSeEdita()
        Entrar("Juan Lopez")
        Principal().CatálogoDeClientesToolStripMenuItem.PerformClick()
        Dim f = Pantalla(Of FormClientes)()
        ' The Ticks suffix keeps the name unique per run, so the count query below can expect
        ' exactly one row.
        Dim nombre = "INMOBILIARIA " & Now.Ticks
        ' The seeded client must already be in the grid when the screen opens, which shows the
        ' catalog loads on entry.
        Assert.Contains(f.gridCatalogo.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("clCliente").Value = "MARIA OLIVIA MARTINEZ SAGAZ")

        ' Tab 1 holds the capture fields, so the test switches to it before pressing Nuevo.
        f.TabClientes.SelectedIndex = 1
        f.BtnNuevo.PerformClick()
        f.txtRFC.Text = "IPR010101AB1"
        f.txtCliente.Text = nombre
        f.txtDireccion.Text = "AV. VALLARTA 100"
        ' Choosing the state refills the postal-code list from the database; the seeded data gives
        ' that state two codes, and index 1 picks 44600, which the grid check below expects.
        f.dropEstado.SelectedIndex = f.dropEstado.FindStringExact("Jalisco")
        Assert.Equal({"44100", "44600"}, f.dropCodigoPostal.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("c_codigoPostal"))))
        f.dropCodigoPostal.SelectedIndex = 1
        f.dropRegimenFiscal.SelectedIndex = f.dropRegimenFiscal.FindStringExact("Arrendamiento")
        ' Dialogos must be open before Guardar so the modal confirmation is answered and recorded
        ' instead of blocking the test.
        Using d As New Dialogos
            f.BtnGuardar.PerformClick()
            Assert.Equal({"Cliente agregado correctamente"}, d.Mensajes)
            ' A second Guardar adds nothing more.
            f.BtnGuardar.PerformClick()
            Assert.Single(d.Mensajes)
        End Using
        ' A count of one proves the second Guardar inserted no duplicate.
        Assert.Equal(1, Modales.Valor("select count(*) from TbaCliente where Cliente = @p", nombre))
        Assert.Contains(f.gridCatalogo.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("clCliente").Value = nombre AndAlso r.Cells("clCodigoPostal").Value = "44600")

        ' Insert opens the search; the name typed, Enter, Down and Enter pick the client.
        f.LimpiaCampos()
        ' Atender receives the search form once the second lambda's Insert key opens it;
        ' Substring(4) types the name without its first four letters, so the search has to find it
        ' from a fragment.
        Modales.Atender(Sub(b As Form)
                            Dim busqueda = CType(b, FormBusquedaCliente)
                            busqueda.txtCliente.Text = nombre.Substring(4)
                            Modales.Tecla(busqueda.txtCliente, Keys.Enter)
                            Modales.Tecla(busqueda.txtCliente, Keys.Down)
                            Modales.Tecla(busqueda.gridClientes, Keys.Enter)
                            ' If the keys did not end the search with a result, it is closed here
                            ' so the modal returns and the asserts can run.
                            If busqueda.DialogResult = DialogResult.None Then busqueda.Close()
                        End Sub, Sub() Modales.Tecla(f, Keys.Insert))
        Assert.Equal(nombre, f.txtCliente.Text)
        Assert.Equal("44600", f.dropCodigoPostal.Text)
        ' The regime is compared by its stored key, not its display text, which shows the search
        ' loaded the saved code.
        Assert.Equal("606", f.dropRegimenFiscal.SelectedValue)

        f.BtnEditar.PerformClick()
        f.txtDireccion.Text = "AV. VALLARTA 200"
        Using d As New Dialogos
            f.BtnGuardar.PerformClick()
            Assert.Equal({"Cliente editado correctamente"}, d.Mensajes)
        End Using
        Assert.Contains(f.gridCatalogo.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("clCliente").Value = nombre AndAlso r.Cells("clDireccion").Value = "AV. VALLARTA 200")
    End Sub

    <Fact>
    Public Sub ClienteSinCamposObligatoriosNoSeGuarda()
        Entrar("Juan Lopez")
        Principal().CatálogoDeClientesToolStripMenuItem.PerformClick()
        Dim f = Pantalla(Of FormClientes)()
        f.TabClientes.SelectedIndex = 1
        f.BtnNuevo.PerformClick()
        f.txtCliente.Text = "SIN RFC"
        Using d As New Dialogos
            f.BtnGuardar.PerformClick()
            Assert.Equal({"Los campos marcados con rojo son obligatorios"}, d.Mensajes)
        End Using
        Assert.Equal(0, Modales.Valor("select count(*) from TbaCliente where Cliente = @p", "SIN RFC"))
    End Sub

    <Fact>
    Public Sub InmuebleSeAgregaYSeEdita()
        Entrar("Juan Lopez")
        Principal().InmueblesToolStripMenuItem.PerformClick()
        Dim f = Pantalla(Of FormInmueble)()
        ' The first property is shown as the screen opens, and Editar + Agregar change it.
        Dim id = f.gridInmuebles("clId", 0).Value
        Assert.Equal(f.gridInmuebles("clClave", 0).Value, f.txtClave.Text)
        f.BtnEditar.PerformClick()
        f.txtDomicilio.Text = "AV. MADERO 10, LOCAL " & Now.Ticks
        Using d As New Dialogos
            f.BtnGuardar.PerformClick()
            Assert.Equal({"Inmueble editado correctamente"}, d.Mensajes)
        End Using
        ' The address is read straight from the table by the property's id, so it proves the edit
        ' updated that record.
        Assert.Equal(f.txtDomicilio.Text, Modales.Valor("select Domicilio from TbaInmueblesDomicilio where Idinmueble = @p", id))

        Dim clave = "CAT-" & Now.Ticks
        f.BtnNuevo.PerformClick()
        f.txtClave.Text = clave
        f.txtDomicilio.Text = "CALLE 5 DE MAYO 12"
        Using d As New Dialogos
            f.BtnGuardar.PerformClick()
            Assert.Equal({"Inmueble agregado correctamente"}, d.Mensajes)
            f.BtnGuardar.PerformClick()
            Assert.Single(d.Mensajes)
        End Using
        ' Single fails if the double Guardar stored the new key twice.
        Dim fila = f.gridInmuebles.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("clClave").Value = clave)

        ' Moving CurrentCell must load that row into the fields, which the address check confirms.
        f.gridInmuebles.CurrentCell = fila.Cells("clClave")
        Assert.Equal("CALLE 5 DE MAYO 12", f.txtDomicilio.Text)
        f.BtnEditar.PerformClick()
        f.txtDomicilio.Text = "CALLE 5 DE MAYO 14"
        Using d As New Dialogos
            f.BtnGuardar.PerformClick()
            Assert.Equal({"Inmueble editado correctamente"}, d.Mensajes)
        End Using
        Assert.Contains(f.gridInmuebles.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("clClave").Value = clave AndAlso r.Cells("clDomicilio").Value = "CALLE 5 DE MAYO 14")
    End Sub

    <Fact>
    Public Sub InmueblesSeNieganAObrasDelValle()
        Entrar("Obras del Valle")
        ' The denial appears on the menu click itself, so the dialog scope wraps the click.
        Using d As New Dialogos
            Principal().InmueblesToolStripMenuItem.PerformClick()
            Assert.Equal({"Acceso denegado"}, d.Mensajes)
        End Using
    End Sub

    <Fact>
    Public Sub FacturaSinTimbrarSeTimbraAlReimprimir()
        Entrar("Juan Lopez")
        ' Sealed over a wrong original chain, the invoice is refused; the user declines the retry.
        Dim xslt = "C:\XML\xslt40\cadenaoriginal_4_0.xslt", original = File.ReadAllText(xslt)
        ' This stylesheet outputs only the separators, so the seal is computed over a wrong chain
        ' and stamping fails with the 302 error.
        File.WriteAllText(xslt, "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform""><xsl:output method=""text""/><xsl:template match=""/"">||</xsl:template></xsl:stylesheet>")
        Try
            ' Cancel declines the retry question, leaving the invoice saved but unstamped.
            Using d As New Dialogos With {.Respuesta = DialogResult.Cancel}
                Facturar()
                Assert.StartsWith("Error:  302 ", d.Mensajes.Single())
            End Using
        Finally
            ' Restored in Finally so later tests stamp with the real stylesheet even when an
            ' assert above fails.
            File.WriteAllText(xslt, original)
        End Try
        Dim folio = Modales.Valor("select max(Folio) from TbaFacturasSAT")
        ' No CFDI row for the newest folio means no UUID was stored for it.
        Assert.Equal(0, Modales.Valor("select count(*) from TbaFacturasSATCFDI where Folio = @p", folio))
        ' A newer invoice, stamped on a fresh session, takes the catalog's first row; the unstamped one is the second.
        Entrar("Juan Lopez")
        Using New Dialogos With {.Respuesta = DialogResult.Cancel}
            Facturar()
        End Using

        ' The catalog opens from its menu and F5 refills it; the second row is clicked, then double-clicked.
        Principal().CatálogoDeFacturasToolStripMenuItem.PerformClick()
        Dim catalogo = Pantalla(Of FormCatalogoFacturas)()
        Modales.Tecla(catalogo.gridCatalogo, Keys.F5)
        ' Column 2 of row 1, since the newer invoice takes row 0; the point lies 5 pixels inside
        ' the cell so the click lands on it.
        Dim celda = catalogo.gridCatalogo.GetCellDisplayRectangle(2, 1, False), punto = New Point(celda.X + 5, celda.Y + 5)
        Modales.Clic(catalogo.gridCatalogo, punto)
        Assert.Equal(folio, catalogo.gridCatalogo.CurrentRow.Cells("clFolio").Value)
        Using d As New Dialogos
            ' The double-click on an unstamped invoice opens stamping first and the report after,
            ' in that order.
            Modales.Clic(catalogo.gridCatalogo, punto, True)
            Assert.Equal({"FormTimbra", "FormReportes"}, d.Formas)
        End Using
        Dim uuid = Modales.Valor("select UUID from TbaFacturasSATCFDI where Folio = @p", folio)
        ' The stamped XML file must carry the UUID now saved for that folio.
        Assert.Contains("UUID=""" & uuid & """", File.ReadAllText(Modales.Valor("select ArchivoTimbrar from TbaFacturasSAT where Folio = @p", folio)))
        Assert.True(File.Exists(Modales.Valor("select ArchivoPDF from TbaFacturasSAT where Folio = @p", folio)))
        Assert.Contains("default.aspx?re=EKU9003173C9&rr=MASO451221PM4&tt=", Modales.Qr())
        ' The QR text ends with the UUID and the last 8 characters of the stored seal.
        Assert.EndsWith("&id=" & uuid & "&fe=" & Right(Modales.Valor("select SelloCFD from TbaFacturasSATCFDI where Folio = @p", folio), 8), Modales.Qr())
    End Sub

    ''' <summary>Issues a one-line invoice to MARIA OLIVIA MARTINEZ SAGAZ through Facturación's Guardar.</summary>
    Private Sub Facturar()
        Principal().FacturacionDetalladaToolStripMenuItem.PerformClick()
        Dim f = Pantalla(Of FormFacturacion)()
        f.dropClientes.SelectedIndex = f.dropClientes.FindStringExact("MARIA OLIVIA MARTINEZ SAGAZ")
        ' Each combo takes its first entry, so the invoice depends only on the seeded list order.
        For Each combo In {f.dropCondicion, f.dropUSOCFDI, f.dropFormapago, f.dropMetodoPago, f.dropInmueble, f.dropMoneda}
            combo.SelectedIndex = 0
        Next
        f.txtTC.Text = "1"
        ' Values go in column order: column 0 and the price column are left empty, and the price
        ' is set below while its cell is current.
        Dim i = f.gridFacturas.Rows.Add(Nothing, "80131500", "MES", 1, "RENTA DEL LOCAL", Nothing, Nothing, "MON")
        f.gridFacturas.CurrentCell = f.gridFacturas(5, i)
        f.gridFacturas(5, i).Value = 1000
        f.BtnGuardar.PerformClick()
    End Sub
End Class
