''' <summary>
''' A client lookup dialog that fills a grid with all clients on load, filters it by the typed text
''' when Enter is pressed, and returns the chosen row's name and id through public fields. Down
''' moves focus to the grid's first row. Double-click or Enter on a selected row closes the form
''' with DialogResult OK. Escape also closes it and sets bandera, but leaves the dialog result
''' unset.
''' </summary>
Public Class FormBusquedaCliente
    Dim objArrendamiento As Arrendamiento = New Arrendamiento
    Public cliente As String
    Public idCliente As Integer
    ''' <summary>
    ''' Declared without a type, so it holds an Object; it is set True by a pick and by Escape
    ''' alike.
    ''' </summary>
    Public bandera = False

    Private Sub FormBusquedaCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objArrendamiento.listaClientes(gridClientes)
        txtCliente.Focus()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub txtCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCliente.KeyDown
        If e.KeyCode = Keys.Enter Then
            objArrendamiento.buscarCliente(txtCliente.Text, gridClientes)
            ' No row stays selected after a search, so Enter in the grid does nothing until Down
            ' selects a row.
            gridClientes.ClearSelection()
        End If
        If e.KeyCode = Keys.Down Then
            If gridClientes.Rows.Count > 0 Then
                gridClientes.Rows(0).Selected = True
                gridClientes.Focus()
            End If
        End If
    End Sub

    Private Sub gridClientes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridClientes.CellDoubleClick
        ' Header cells report index -1, so header double-clicks are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' The values are read from the double-clicked row by column name; clIdCliente is hidden.
            cliente = gridClientes.Rows(e.RowIndex).Cells("clCliente").Value
            idCliente = gridClientes.Rows(e.RowIndex).Cells("clIdCliente").Value
            bandera = True
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub gridClientes_KeyDown(sender As Object, e As KeyEventArgs) Handles gridClientes.KeyDown
        If e.KeyCode = Keys.Enter Then
            If gridClientes.SelectedRows.Count > 0 Then
                cliente = gridClientes.SelectedRows(0).Cells("clCliente").Value
                idCliente = gridClientes.SelectedRows(0).Cells("clIdCliente").Value
                bandera = True
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub FormBusquedaCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If gridClientes.Rows.Count > 0 Then
            If e.KeyCode = Keys.Down Then
                gridClientes.ClearSelection()
                gridClientes.Select()
                gridClientes.Rows(0).Selected = True
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            ' cliente and idCliente keep their earlier values here, so only DialogResult tells a
            ' cancel from a pick.
            bandera = True
            Me.Close()
        End If
    End Sub
End Class
