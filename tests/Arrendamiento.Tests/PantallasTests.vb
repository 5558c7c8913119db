Public Class PantallasTests

    <Fact>
    Public Sub CadaPantallaAbreDesdeSuMenuConSusDatos()
        Dim p = Principal()
        ' The second login goes through Cerrar sesión, which closes screens earlier tests left open.
        Entrar("Maria Lopez")
        Entrar("Maria Lopez")
        Modales.Valor("INSERT INTO TbaFacturasSAT (Serie, Folio, Estado, IdCliente) VALUES (@p, 1, 1, 1)", "PANTALLAS")

        p.FacturacionDetalladaToolStripMenuItem.PerformClick()
        Dim fac = Pantalla(Of FormFacturacion)()
        Assert.Same(fac, p.pnlFormularios.Controls(0))
        Assert.Equal("Facturación", p.LblModulo.Text)
        Assert.All({fac.dropClientes, fac.dropUSOCFDI, fac.dropFormapago, fac.dropMetodoPago, fac.dropSerie, fac.dropInmueble, fac.dropMoneda},
                   Sub(c) Assert.NotEqual(0, c.Items.Count))

        p.CatálogoDeFacturasToolStripMenuItem.PerformClick()
        Dim facturas = Pantalla(Of FormCatalogoFacturas)()
        Assert.Same(facturas, p.pnlFormularios.Controls(0))
        Assert.Contains(facturas.gridCatalogo.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells("clSerie").Value) = "PANTALLAS")

        p.CatálogoDeClientesToolStripMenuItem.PerformClick()
        Dim clientes = Pantalla(Of FormClientes)()
        Assert.Same(clientes, p.pnlFormularios.Controls(0))
        Assert.True(clientes.gridCatalogo.Rows.Count >= 2)
        Assert.NotEqual(0, clientes.dropEstado.Items.Count)

        p.InmueblesToolStripMenuItem.PerformClick()
        Dim inmuebles = Pantalla(Of FormInmueble)()
        Assert.Same(inmuebles, p.pnlFormularios.Controls(0))
        Assert.NotEqual(0, inmuebles.gridInmuebles.Rows.Count)

        Dim clientesReporte = 0
        Modales.Atender(Sub(f As Form)
                            clientesReporte = CType(f, FormReporteFacturas).dropCliente.Items.Count
                            f.Close()
                        End Sub, Sub() p.ReporteDeFacturasToolStripMenuItem.PerformClick())
        Assert.True(clientesReporte >= 2)
    End Sub

    <Fact>
    Public Sub ElMensajeMuestraSuTextoYDevuelveLaRespuesta()
        For Each caso In {(True, "BtnCancelar", DialogResult.Cancel), (True, "BtnAceptar", DialogResult.OK), (False, "BtnAceptar", DialogResult.OK)}
            Dim respuesta As DialogResult, visto = ""
            Using msg As New FormMsgBox With {.mensaje = "Factura sin timbrar", .titulo = "¿Desea reintentar?", .solicitud = caso.Item1}
                Modales.Atender(Sub(f As Form)
                                    visto = msg.lblTitulo.Text & "|" & msg.lblMensaje.Text & "|" & msg.BtnCancelar.Visible
                                    CType(f.Controls.Find(caso.Item2, True)(0), Button).PerformClick()
                                End Sub, Sub() respuesta = msg.ShowDialog())
            End Using
            Assert.Equal("¿Desea reintentar?|Factura sin timbrar|" & caso.Item1, visto)
            Assert.Equal(caso.Item3, respuesta)
        Next
    End Sub

    <Fact>
    Public Sub UnaOrdenQueFallaDentroDeLaFacturaNoDejaNada()
        Entrar("Luis Lopez")
        Const cuenta = "SELECT (SELECT COUNT(*) FROM TbaFacturacionServiciosDetallada) + (SELECT COUNT(*) FROM TbaFacturacionServiciosDetalladaDetalle)"
        Dim antes = Modales.Valor(cuenta)
        Dim grid As New DataGridView With {.AllowUserToAddRows = False}
        For Each c In {"clCodigoFiscal", "clClaveUnidad", "clCantidad", "clDescripcion", "clPrecio", "clImporte"}
            grid.Columns.Add(c, c)
        Next
        grid.Rows.Add("80131500", "E48", 1, "Renta", 100, 100)
        ' A line without its description: its INSERT fails after the header and the first line.
        grid.Rows.Add("80131500", "E48", 1, Nothing, 100, 100)
        Dim factura As New Factura With {.IdCliente = 1, .Condicion = "CONTADO", .c_UsoCFDI = "G03", .c_FormaPago = "03", .c_metodoPago = "PUE", .c_Moneda = "MXN", .TipoC = 1}

        Call New Arrendamiento().GeneraFactura(New FacturaSAT With {.tipo_factura = 1, .tipo_documento = 1}, factura, grid)
        Assert.NotEqual(0, factura.IdFacturacionServicioDetallada)
        Assert.Equal(antes, Modales.Valor(cuenta))
    End Sub
End Class
