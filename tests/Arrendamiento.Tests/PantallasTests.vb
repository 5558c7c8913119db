''' <summary>
''' Tests two things: the Catálogo de facturas menu item puts FormCatalogoFacturas into the main
''' form's panel showing a row just inserted, and a GeneraFactura call whose detail insert fails
''' leaves no new rows. Both tests log in through Entrar and use the one default FormPrincipal.
''' </summary>
Public Class PantallasTests

    <Fact>
    Public Sub ElCatalogoDeFacturasAbreDesdeSuMenuConSusDatos()
        Dim p = Principal()
        ' The second login goes through Cerrar sesión, which closes screens earlier tests left open.
        Entrar("Maria Lopez")
        Entrar("Maria Lopez")
        ' Inserts a known TbaFacturasSAT row on the logged-in company's database, with its Serie
        ' passed as @p, so the catalog has a row to look for.
        Modales.Valor("INSERT INTO TbaFacturasSAT (Serie, Folio, Estado, IdCliente) VALUES (@p, 1, 1, 1)", "PANTALLAS")

        p.CatálogoDeFacturasToolStripMenuItem.PerformClick()
        Dim facturas = Pantalla(Of FormCatalogoFacturas)()
        ' The menu item makes the catalog the first control of pnlFormularios.
        Assert.Same(facturas, p.pnlFormularios.Controls(0))
        Assert.Contains(facturas.gridCatalogo.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells("clSerie").Value) = "PANTALLAS")
    End Sub

    <Fact>
    Public Sub UnaOrdenQueFallaDentroDeLaFacturaNoDejaNada()
        Entrar("Luis Lopez")
        ' A single sum over both tables, so a leftover row in either table changes the value.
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

        ' The failure reaches the caller.
        Assert.Throws(Of SqlException)(Sub() Call New Arrendamiento().GeneraFactura(New FacturaSAT With {.tipo_factura = 1, .tipo_documento = 1}, factura, grid))
        ' A nonzero id shows the header insert ran before the failure. The equal count on the next
        ' line then shows that the header and the first line were both undone.
        Assert.NotEqual(0, factura.IdFacturacionServicioDetallada)
        Assert.Equal(antes, Modales.Valor(cuenta))
    End Sub
End Class
