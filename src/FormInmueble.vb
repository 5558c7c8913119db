''' <summary>
''' A form for listing properties in a grid and adding or editing one through two text boxes. Every
''' data access goes through one Arrendamiento instance, which fills the grid, loads a row's fields
''' by id, adds and edits. The selection handler keeps IdInmueble in step with the grid's current
''' row and shows that row read-only. Nuevo or Editar sets one of two flags and unlocks the boxes,
''' and Guardar acts on those flags. After a successful save it reloads the grid and re-runs the
''' selection handler, which shows the current row again and locks the boxes.
''' </summary>
Public Class FormInmueble
    ''' <summary>
    ''' One shared instance serves the listing, display, add and edit calls of every handler.
    ''' </summary>
    Dim datosArrendamiento As Arrendamiento = New Arrendamiento
    ''' <summary>
    ''' Holds the id read from the clId cell of the current row, and the edit call passes it on.
    ''' </summary>
    Dim IdInmueble As Integer
    Dim Clave As String
    Dim Domicilio As String
    ''' <summary>
    ''' With both flags False, Guardar validates and then saves nothing.
    ''' </summary>
    Dim nuevo As Boolean = False
    Dim editar As Boolean = False

    Private Sub FormInmueble_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid is filled first, then the selection handler is called directly, because the row
        ' selected during filling was skipped.
        datosArrendamiento.listaInmuebles(gridInmuebles)
        gridInmuebles_SelectionChanged(gridInmuebles, EventArgs.Empty)
    End Sub

    Private Sub gridInmuebles_SelectionChanged(sender As Object, e As EventArgs) Handles gridInmuebles.SelectionChanged
        ' Mono's Rows.Add selects the first row before it holds its values: such a row is skipped
        ' here and shown once listaInmuebles has filled the grid.
        If gridInmuebles.SelectedRows.Count > 0 AndAlso gridInmuebles.CurrentRow.Cells("clId").Value IsNot Nothing Then
            Dim renglon As DataGridViewRow = gridInmuebles.CurrentRow
            IdInmueble = CInt(renglon.Cells("clId").Value)
            ' Loads the clave and domicilio of that id into the boxes, replacing any text typed
            ' there; the nuevo and editar flags are not changed here.
            datosArrendamiento.MuestraInmueble(txtClave, txtDomicilio, IdInmueble)
            HabilitaCampos(False)
        End If
    End Sub

    ''' <summary>
    ''' Both boxes are always switched together, so neither can be edited alone.
    ''' </summary>
    Public Sub HabilitaCampos(bandera As Boolean)
        txtDomicilio.Enabled = bandera
        txtClave.Enabled = bandera
    End Sub

    Public Sub LimpiaCampos()
        txtDomicilio.Text = String.Empty
        txtClave.Text = String.Empty
        ' Assigning Nothing to an Integer stores 0.
        IdInmueble = Nothing
    End Sub
    ''' <summary>
    ''' Keeps the shown text and IdInmueble, so Guardar updates the row that was selected.
    ''' </summary>
    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click

        HabilitaCampos(True)
        editar = True
        nuevo = False
        txtClave.Focus()
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' Clears the boxes and the id before unlocking them, so the new entry starts empty.
        LimpiaCampos()
        HabilitaCampos(True)
        txtClave.Focus()
        editar = False
        nuevo = True
    End Sub


    Private Sub txtClave_KeyDown(sender As Object, e As KeyEventArgs) Handles txtClave.KeyDown
        ' Enter only moves focus to domicilio and saves nothing.
        If e.KeyCode = Keys.Enter Then
            txtDomicilio.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A successful add clears the new flag, so another click adds nothing. The edit flag stays set,
    ''' so another click repeats the same edit.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click

        ' IsNullOrWhiteSpace rejects both "" and whitespace such as "   ", so clave needs at least
        ' one visible character.
        If txtClave.Text IsNot String.Empty AndAlso Not String.IsNullOrWhiteSpace(txtClave.Text) Then
            If txtDomicilio.Text IsNot String.Empty AndAlso Not String.IsNullOrWhiteSpace(txtDomicilio.Text) Then
                ' The nuevo and editar checks are separate Ifs, but Nuevo and Editar always set
                ' the other flag False, so at most one of the two runs.
                If nuevo Then
                    If datosArrendamiento.agregaInmueble(txtClave.Text, txtDomicilio.Text) Then
                        Using dialog = New FormMsgBox
                            dialog.mensaje = "Inmueble agregado correctamente"
                            dialog.titulo = "Mensaje"
                            dialog.solicitud = False
                            dialog.ShowDialog()
                        End Using
                        nuevo = False
                        datosArrendamiento.listaInmuebles(gridInmuebles)
                        ' Reloading changes the grid, so the handler is re-run to show the current
                        ' row instead of the typed text.
                        gridInmuebles_SelectionChanged(gridInmuebles, EventArgs.Empty)
                        HabilitaCampos(False)
                    Else
                        Using dialog = New FormMsgBox
                            dialog.mensaje = "Ha ocurrido un error"
                            dialog.titulo = "Mensaje"
                            dialog.solicitud = False
                            dialog.ShowDialog()
                        End Using
                    End If
                End If
                If editar Then
                    ' IdInmueble comes from the last selection handled, so changing rows after
                    ' Editar edits the newly selected row.
                    If datosArrendamiento.editarInmueble(txtClave.Text, txtDomicilio.Text, IdInmueble) Then
                        Using dialog = New FormMsgBox
                            dialog.mensaje = "Inmueble editado correctamente"
                            dialog.titulo = "Mensaje"
                            dialog.solicitud = False
                            dialog.ShowDialog()
                        End Using
                        datosArrendamiento.listaInmuebles(gridInmuebles)
                        gridInmuebles_SelectionChanged(gridInmuebles, EventArgs.Empty)
                        HabilitaCampos(False)
                    Else
                        Using dialog = New FormMsgBox
                            dialog.mensaje = "Ha ocurrido un error"
                            dialog.titulo = "Mensaje"
                            dialog.solicitud = False
                            dialog.ShowDialog()
                        End Using
                    End If
                End If
            Else
                Using dialog = New FormMsgBox
                    dialog.mensaje = "No se permiten campos vacios"
                    dialog.titulo = "Mensaje"
                    dialog.solicitud = False
                    dialog.ShowDialog()
                End Using
            End If
        Else
            Using dialog = New FormMsgBox
                dialog.mensaje = "No se permiten campos vacios"
                dialog.titulo = "Mensaje"
                dialog.solicitud = False
                dialog.ShowDialog()
            End Using
        End If
    End Sub

End Class
