''' <summary>
''' Lists invoices in a grid through an Arrendamiento instance and reprints the one the user
''' double-clicks. Load fills the grid and F5 refills it with the same call. A double-click copies
''' the current row's ids into a FacturaSAT, sets its type from RECEPTOR, and hands it to
''' ReimprimeFactura.
''' </summary>
Public Class FormCatalogoFacturas

    ''' <summary>
    ''' All three handlers share this one instance for filling the grid and reprinting.
    ''' </summary>
    Dim objArrendamiento As New Arrendamiento()


    Private Sub FormCatalogoFacturas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objArrendamiento.catalogoFacturas(gridCatalogo)

    End Sub

    Private Sub gridCatalogo_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridCatalogo.CellDoubleClick
        ' A header's row index is -1: it holds no invoice.
        If e.RowIndex >= 0 AndAlso gridCatalogo.SelectedRows.Count > 0 Then

            Dim fila As DataGridViewRow = gridCatalogo.CurrentRow
            Dim factura As New FacturaSAT

            ' Cells are read by column name, so the grid fill must create these four columns.
            factura.serie_factura = fila.Cells("clSerie").Value
            factura.folio_factura = fila.Cells("clFolio").Value
            factura.idcliente = fila.Cells("clIdCliente").Value
            factura.idfacturacion = fila.Cells("clIdFacturaSAT").Value
            ' The match is on the upper-cased value, so letter case in RECEPTOR does not matter;
            ' three names give type 1 and two give type 2, and any other name leaves tipo_factura
            ' unset here.
            Select Case RECEPTOR.ToUpper
                Case "MARIA LOPEZ"
                    factura.tipo_factura = 1
                Case "JUAN LOPEZ"
                    factura.tipo_factura = 1
                Case "LUIS LOPEZ"
                    factura.tipo_factura = 1
                Case "OBRAS DEL VALLE"
                    factura.tipo_factura = 2
                Case "BIENES RAICES MIRADOR"
                    factura.tipo_factura = 2
            End Select
            objArrendamiento.ReimprimeFactura(factura)
        End If
    End Sub

    Private Sub gridCatalogo_KeyDown(sender As Object, e As KeyEventArgs) Handles gridCatalogo.KeyDown
        If e.KeyCode = Keys.F5 Then
            objArrendamiento.catalogoFacturas(gridCatalogo)
        End If
    End Sub
End Class
