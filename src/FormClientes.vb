''' <summary>
''' Lets a user browse, view, add and edit Cliente records on a tabbed form, with all data work
''' passed to one Arrendamiento instance. On load the catalogue grid and the payment, state and
''' fiscal-regime combo boxes are filled. Double-clicking a grid row, or choosing a result in the
''' Insert-key search dialog, loads that record through MuestraCliente, which copies it into the
''' fields and locks them. The Nuevo and Editar buttons unlock the fields and set the nuevo and
''' editar flags. Guardar runs ValidaCliente, which copies the fields into clienteActual and
''' outlines required controls in red or gray, then calls NuevoCliente or EditarCliente according to
''' those flags. Choosing a state reloads the postal-code list, and Enter in most fields moves focus
''' to the next one in a fixed order.
''' </summary>
Public Class FormClientes
    ''' <summary>
    ''' Single Arrendamiento instance behind every load, lookup, add and edit on this form; its
    ''' methods are handed the grid or combo box they should fill.
    ''' </summary>
    Dim datosArrendamiento As New Arrendamiento
    ''' <summary>
    ''' Record that is shown or being built: MuestraCliente replaces it with what GetCliente
    ''' returns, BtnNuevo_Click with a fresh Cliente, and ValidaCliente writes field values into it
    ''' before a save.
    ''' </summary>
    Dim clienteActual As New Cliente
    ''' <summary>
    ''' These two flags pick the save path in BtnGuardar_Click. The Nuevo and Editar buttons each
    ''' set one of them True and the other False.
    ''' </summary>
    Dim nuevo As Boolean = False
    Dim editar As Boolean = False

    ''' <summary>
    ''' Outline colours used by ValidaCliente: red around a required control that is empty or
    ''' unselected, gray around one that passes.
    ''' </summary>
    Dim redColor As Color = Color.FromArgb(210, 23, 69)
    Dim grayColor As Color = Color.FromArgb(155, 155, 155)

    Private Sub FormClientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid is filled here and again after each successful save; the double-click and
        ' search paths both find clients by looking in its rows.
        datosArrendamiento.catalogoClientes(gridCatalogo)
        datosArrendamiento.ComboBoxMetodoPago(dropMetodoPago)
        ' dropCodigoPostal is not filled on load but each time a state is selected, so it has no
        ' items until dropEstado has a selection.
        datosArrendamiento.ComboBoxAllEstados(dropEstado)
        datosArrendamiento.ComboBoxAllRegimen(dropRegimenFiscal)
    End Sub

    Public Sub MuestraCliente(idCliente As Integer)
        ' The id is set on clienteActual before the lookup because GetCliente takes the whole
        ' Cliente; the returned object then replaces clienteActual, so later edits and saves work
        ' on the fetched record.
        clienteActual.IdCliente = idCliente
        clienteActual = datosArrendamiento.GetCliente(clienteActual)
        txtRFC.Text = clienteActual.RFC
        txtCliente.Text = clienteActual.DescripcionCliente
        txtRegimenCapital.Text = clienteActual.RegimenCapital
        txtRazon.Text = clienteActual.RazonSocial
        txtDireccion.Text = clienteActual.Direccion
        txtNumInt.Text = clienteActual.NumInt
        txtNumExt.Text = clienteActual.NumExt
        txtCiudad.Text = clienteActual.Ciudad

        ' FindStringExact returns -1 when no item's text matches, so an unknown or empty stored
        ' value leaves no selection, which ValidaCliente later flags in red. When this changes the
        ' selection, dropEstado_SelectedIndexChanged reloads dropCodigoPostal for that state.
        dropEstado.SelectedIndex = dropEstado.FindStringExact(clienteActual.Estado)

        txtPais.Text = clienteActual.Pais
        txtMunicipio.Text = clienteActual.Municipio
        txtColonia.Text = clienteActual.Colonia

        ' This must follow the state selection because the postal-code list searched here is the
        ' one loaded for that state; a code missing from that list leaves the combo at -1.
        dropCodigoPostal.SelectedIndex = dropCodigoPostal.FindStringExact(clienteActual.CodigoPostal)


        txtTelefono.Text = clienteActual.Telefono
        txtCuenta.Text = clienteActual.CtaBancaria
        txtBanco.Text = clienteActual.Banco
        dropMetodoPago.SelectedIndex = dropMetodoPago.FindStringExact(clienteActual.MetodoPago)
        dropRegimenFiscal.SelectedIndex = dropRegimenFiscal.FindStringExact(clienteActual.RegimenFiscal)


        ' A shown record starts read-only: Guardar is disabled, so changes go through the Editar
        ' button first.
        HabilitaCampos(False)

        BtnEditar.Enabled = True
        BtnNuevo.Enabled = True
        BtnGuardar.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches every data-entry control on or off with one flag; the grid and buttons are left
    ''' alone, and callers set the buttons themselves.
    ''' </summary>
    Public Sub HabilitaCampos(bandera As Boolean)

        txtRFC.Enabled = bandera
        txtCliente.Enabled = bandera
        txtRegimenCapital.Enabled = bandera
        txtRazon.Enabled = bandera
        txtDireccion.Enabled = bandera

        txtNumExt.Enabled = bandera
        txtNumInt.Enabled = bandera
        txtCiudad.Enabled = bandera
        dropEstado.Enabled = bandera

        txtPais.Enabled = bandera
        txtMunicipio.Enabled = bandera
        txtColonia.Enabled = bandera
        dropCodigoPostal.Enabled = bandera

        txtTelefono.Enabled = bandera
        txtCuenta.Enabled = bandera
        txtBanco.Enabled = bandera
        dropMetodoPago.Enabled = bandera
        dropRegimenFiscal.Enabled = bandera
    End Sub


    Private Sub dropEstado_SelectedIndexChanged(sender As Object, e As EventArgs) Handles dropEstado.SelectedIndexChanged
        ' LimpiaCampos sets this index to -1, which raises the event; returning here skips a
        ' postal-code reload with no state chosen.
        If dropEstado.SelectedIndex = -1 Then
            Return
        End If

        ' The combo's SelectedValue, not its shown text, is what the postal codes are looked up
        ' by.
        datosArrendamiento.ComboBoxCodigoPostal(dropCodigoPostal, CStr(dropEstado.SelectedValue))

    End Sub

    Private Sub gridCatalogo_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridCatalogo.CellDoubleClick
        ' The tab switches even when no row is selected and nothing is loaded.
        TabClientes.SelectedIndex = 1

        If gridCatalogo.SelectedRows.Count > 0 Then
            Dim row As DataGridViewRow
            row = gridCatalogo.CurrentRow
            ' The id comes from the clIdCliente column of CurrentRow, not from e.RowIndex.
            clienteActual.IdCliente = CInt(row.Cells("clIdCliente").Value)
            MuestraCliente(clienteActual.IdCliente)
        End If
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        ' Editing keeps whatever clienteActual currently holds, including its IdCliente, so
        ' EditarCliente later receives the record last loaded by MuestraCliente.
        HabilitaCampos(True)

        BtnEditar.Enabled = True
        BtnGuardar.Enabled = True
        BtnNuevo.Enabled = True
        editar = True
        nuevo = False
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' A fresh Cliente drops the previous record's id and values, so fields left blank carry
        ' nothing over from the last client shown.
        clienteActual = New Cliente()
        LimpiaCampos()
        HabilitaCampos(True)
        ' With Editar disabled, the new-record flags cannot be switched to the edit path before
        ' saving.
        BtnEditar.Enabled = False
        BtnNuevo.Enabled = True
        BtnGuardar.Enabled = True
        editar = False
        nuevo = True
    End Sub

    ''' <summary>
    ''' Blanks the fields without touching clienteActual. Setting dropEstado to -1 raises its change
    ''' handler, which returns early, so dropCodigoPostal keeps the previous state's items and only
    ''' its Text is cleared here.
    ''' </summary>
    Public Sub LimpiaCampos()

        txtRFC.Text = String.Empty
        txtCliente.Text = String.Empty
        txtRegimenCapital.Text = String.Empty
        txtRazon.Text = String.Empty
        txtDireccion.Text = String.Empty
        txtNumExt.Text = String.Empty
        txtNumInt.Text = String.Empty
        txtCiudad.Text = String.Empty
        dropEstado.SelectedIndex = -1
        txtPais.Text = String.Empty
        txtMunicipio.Text = String.Empty
        txtColonia.Text = String.Empty
        dropCodigoPostal.Text = String.Empty
        txtTelefono.Text = String.Empty
        txtCuenta.Text = String.Empty
        txtBanco.Text = String.Empty
        dropMetodoPago.Text = String.Empty
        dropRegimenFiscal.Text = String.Empty

    End Sub

    ''' <summary>
    ''' Copies the form into clienteActual and returns True only when RFC, client, address, state,
    ''' postal code and fiscal regime are all present. Required values reach clienteActual only when
    ''' they pass, so a failing field keeps its old value there. Every check runs, so all missing
    ''' fields are outlined at once. Each outline is a one-pixel rectangle drawn on pCliente: for a
    ''' box at Left 10, Top 20, 100 by 22, it starts at (9, 19) with size 101 by 23, whose edges
    ''' fall at x 9 and 110 and y 19 and 42, just outside the box.
    ''' </summary>
    Function ValidaCliente()
        Dim bandera As Boolean = True

        ' Optional field. Whitespace-only text fails the first test and is stored as typed; an
        ' empty box ends up as an empty string in either branch.
        If txtRegimenCapital.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtRegimenCapital.Text) Then
            clienteActual.RegimenCapital = String.Empty
        Else
            clienteActual.RegimenCapital = txtRegimenCapital.Text
        End If

        If txtRazon.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtRazon.Text) Then
            clienteActual.RazonSocial = String.Empty
        Else
            clienteActual.RazonSocial = txtRazon.Text
        End If

        If txtNumExt.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtNumExt.Text) Then
            clienteActual.NumExt = String.Empty
        Else
            clienteActual.NumExt = txtNumExt.Text
        End If

        If txtNumInt.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtNumInt.Text) Then
            clienteActual.NumInt = String.Empty
        Else
            clienteActual.NumInt = txtNumInt.Text
        End If

        If txtCiudad.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtCiudad.Text) Then
            clienteActual.Ciudad = String.Empty
        Else
            clienteActual.Ciudad = txtCiudad.Text
        End If

        If txtPais.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtPais.Text) Then
            clienteActual.Pais = String.Empty
        Else
            clienteActual.Pais = txtPais.Text
        End If

        If txtMunicipio.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtMunicipio.Text) Then
            clienteActual.Municipio = String.Empty
        Else
            clienteActual.Municipio = txtMunicipio.Text
        End If

        If txtColonia.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtColonia.Text) Then
            clienteActual.Colonia = String.Empty
        Else
            clienteActual.Colonia = txtColonia.Text
        End If

        If txtTelefono.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtTelefono.Text) Then
            clienteActual.Telefono = String.Empty
        Else
            clienteActual.Telefono = txtTelefono.Text
        End If

        If txtCuenta.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtCuenta.Text) Then
            clienteActual.CtaBancaria = String.Empty
        Else
            clienteActual.CtaBancaria = txtCuenta.Text
        End If

        If txtBanco.Text Is String.Empty AndAlso String.IsNullOrWhiteSpace(txtBanco.Text) Then
            clienteActual.Banco = String.Empty
        Else
            clienteActual.Banco = txtBanco.Text
        End If

        ' Payment method is optional; a selection stores the displayed text, not SelectedValue.
        If dropMetodoPago.SelectedIndex = -1 Then
            clienteActual.MetodoPago = String.Empty
        Else
            clienteActual.MetodoPago = dropMetodoPago.Text
        End If


        ' Required field. Or evaluates both tests, and whitespace-only text counts as missing, so
        ' "   " fails here although the optional fields above accept it.
        If txtRFC.Text Is String.Empty Or String.IsNullOrWhiteSpace(txtRFC.Text) Then
            bandera = False

            Using brush As SolidBrush = New SolidBrush(redColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, txtRFC.Left - 1, txtRFC.Top - 1, txtRFC.Width + 1, txtRFC.Height + 1)
                End Using
            End Using
        Else
            clienteActual.RFC = txtRFC.Text
            Using brush As SolidBrush = New SolidBrush(grayColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, txtRFC.Left - 1, txtRFC.Top - 1, txtRFC.Width + 1, txtRFC.Height + 1)
                End Using
            End Using
        End If

        If txtCliente.Text Is String.Empty Or String.IsNullOrWhiteSpace(txtCliente.Text) Then
            bandera = False

            Using brush As SolidBrush = New SolidBrush(redColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, txtCliente.Left - 1, txtCliente.Top - 1, txtCliente.Width + 1, txtCliente.Height + 1)
                End Using
            End Using
        Else
            clienteActual.DescripcionCliente = txtCliente.Text
            Using brush As SolidBrush = New SolidBrush(grayColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, txtCliente.Left - 1, txtCliente.Top - 1, txtCliente.Width + 1, txtCliente.Height + 1)
                End Using
            End Using
        End If

        If txtDireccion.Text Is String.Empty Or String.IsNullOrWhiteSpace(txtDireccion.Text) Then
            bandera = False

            Using brush As SolidBrush = New SolidBrush(redColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, txtDireccion.Left - 1, txtDireccion.Top - 1, txtDireccion.Width + 1, txtDireccion.Height + 1)
                End Using
            End Using
        Else
            clienteActual.Direccion = txtDireccion.Text
            Using brush As SolidBrush = New SolidBrush(grayColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, txtDireccion.Left - 1, txtDireccion.Top - 1, txtDireccion.Width + 1, txtDireccion.Height + 1)
                End Using
            End Using
        End If


        ' Combo boxes are checked by selection, not text: typed text that matches no item leaves
        ' SelectedIndex at -1 and fails.
        If dropEstado.SelectedIndex = -1 Then
            bandera = False

            Using brush As SolidBrush = New SolidBrush(redColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, dropEstado.Left - 1, dropEstado.Top - 1, dropEstado.Width + 1, dropEstado.Height + 1)
                End Using
            End Using
        Else
            ' State and postal code store the displayed text, which is what MuestraCliente
            ' searches with FindStringExact.
            clienteActual.Estado = dropEstado.Text
            Using brush As SolidBrush = New SolidBrush(grayColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, dropEstado.Left - 1, dropEstado.Top - 1, dropEstado.Width + 1, dropEstado.Height + 1)
                End Using
            End Using
        End If


        If dropCodigoPostal.SelectedIndex = -1 Then
            bandera = False

            Using brush As SolidBrush = New SolidBrush(redColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, dropCodigoPostal.Left - 1, dropCodigoPostal.Top - 1, dropCodigoPostal.Width + 1, dropCodigoPostal.Height + 1)
                End Using
            End Using
        Else
            clienteActual.CodigoPostal = dropCodigoPostal.Text
            Using brush As SolidBrush = New SolidBrush(grayColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, dropCodigoPostal.Left - 1, dropCodigoPostal.Top - 1, dropCodigoPostal.Width + 1, dropCodigoPostal.Height + 1)
                End Using
            End Using
        End If


        If dropRegimenFiscal.SelectedIndex = -1 Then
            bandera = False

            Using brush As SolidBrush = New SolidBrush(redColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, dropRegimenFiscal.Left - 1, dropRegimenFiscal.Top - 1, dropRegimenFiscal.Width + 1, dropRegimenFiscal.Height + 1)
                End Using
            End Using
        Else
            ' Fiscal regime stores SelectedValue while MuestraCliente reselects by shown text, so
            ' a stored value is found again only when it equals an item's displayed text.
            clienteActual.RegimenFiscal = CStr(dropRegimenFiscal.SelectedValue)
            Using brush As SolidBrush = New SolidBrush(grayColor)
                Using myPen As Pen = New Pen(brush)
                    pCliente.CreateGraphics().DrawRectangle(myPen, dropRegimenFiscal.Left - 1, dropRegimenFiscal.Top - 1, dropRegimenFiscal.Width + 1, dropRegimenFiscal.Height + 1)
                End Using
            End Using
        End If

        ' False if any of the six required checks failed; clienteActual has still been updated
        ' with every field that passed.
        Return bandera

    End Function

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' Validation always runs first, so invalid input shows the red-field message and neither
        ' save method is called.
        If ValidaCliente() Then
            ' nuevo and editar are set by the Nuevo and Editar buttons, and a successful add clears
            ' nuevo. If neither is True, a valid save does nothing and shows no message.
            If nuevo Then
                ' NuevoCliente receives clienteActual as filled by ValidaCliente, and its Boolean
                ' result chooses the success or error message.
                If datosArrendamiento.NuevoCliente(clienteActual) Then
                    ' The message form is shown modally and disposed by Using once it closes.
                    Using msg As New FormMsgBox()
                        msg.mensaje = "Cliente agregado correctamente"
                        msg.titulo = "Mensaje"
                        msg.solicitud = False
                        msg.ShowDialog()
                    End Using

                    datosArrendamiento.GetCliente(clienteActual)
                    ' After a successful save the fields lock and the grid is reloaded so the
                    ' catalogue lists the saved record.
                    HabilitaCampos(False)
                    datosArrendamiento.catalogoClientes(gridCatalogo)
                    ' Saved once: another click adds nothing.
                    nuevo = False
                Else
                    ' On failure the fields stay enabled and nuevo stays True, so the user can
                    ' correct the data and save again.
                    Using msg As New FormMsgBox()
                        msg.mensaje = "Ha ocurrido un error"
                        msg.titulo = "Mensaje"
                        msg.solicitud = False
                        msg.ShowDialog()
                    End Using
                End If
            ElseIf editar Then
                ' editar is not cleared after a successful edit and Guardar stays enabled, so a
                ' later click saves again through EditarCliente.
                If datosArrendamiento.EditarCliente(clienteActual) Then
                    Using msg As New FormMsgBox()
                        msg.mensaje = "Cliente editado correctamente"
                        msg.titulo = "Mensaje"
                        msg.solicitud = False
                        msg.ShowDialog()
                    End Using

                    datosArrendamiento.GetCliente(clienteActual)
                    HabilitaCampos(False)
                    datosArrendamiento.catalogoClientes(gridCatalogo)
                Else
                    Using msg As New FormMsgBox()
                        msg.mensaje = "Ha ocurrido un error"
                        msg.titulo = "Mensaje"
                        msg.solicitud = False
                        msg.ShowDialog()
                    End Using
                End If
            End If
        Else
            ' Refers to the outlines ValidaCliente has just drawn around the failing controls.
            Using msg As New FormMsgBox()
                msg.mensaje = "Los campos marcados con rojo son obligatorios"
                msg.titulo = "Mensaje"
                msg.solicitud = False
                msg.ShowDialog()
            End Using
        End If

    End Sub

    Private Sub FormClientes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Insert Then
            ' The dialog is disposed by Using, and its idCliente is only read when it closes with
            ' OK.
            Using Busqueda As New FormBusquedaCliente
                Dim dialog As DialogResult = Busqueda.ShowDialog()
                If dialog = Windows.Forms.DialogResult.OK Then
                    ' An empty grid skips the search and leaves focus where it was.
                    If gridCatalogo.Rows.Count > 0 Then
                        For Each row As DataGridViewRow In gridCatalogo.Rows
                            ' Takes the row whose Id is the searched id and stops there.
                            If row.Cells("clIdCliente").Value.ToString() = Busqueda.idCliente.ToString() Then
                                gridCatalogo.ClearSelection()
                                ' Scrolls the match to the top of the visible rows and selects it
                                ' before loading it; unlike the double-click path, the tab page is
                                ' not switched.
                                gridCatalogo.FirstDisplayedScrollingRowIndex = row.Index
                                row.Selected = True
                                MuestraCliente(Busqueda.idCliente)
                                Exit For
                            End If
                        Next
                        ' Focus goes to the grid whether or not a row matched, so an id absent
                        ' from the grid loads nothing.
                        gridCatalogo.Focus()
                    End If
                End If
            End Using

        End If
    End Sub

    ''' <summary>
    ''' Enter and Tab both move to the next field; the handlers below chain txtRFC, txtCliente,
    ''' txtRegimenCapital, txtRazon, txtDireccion, txtNumExt, txtNumInt, txtCiudad, dropEstado,
    ''' txtPais, txtMunicipio, txtColonia, dropCodigoPostal, txtTelefono, txtCuenta, txtBanco,
    ''' dropMetodoPago and dropRegimenFiscal.
    ''' </summary>
    Private Sub txtRFC_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRFC.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCliente.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtCliente.Focus()
        End If
    End Sub

    Private Sub txtCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCliente.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRegimenCapital.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtRegimenCapital.Focus()
        End If
    End Sub

    Private Sub txtRegimenCapital_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRegimenCapital.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRazon.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtRazon.Focus()
        End If
    End Sub

    Private Sub txtRazon_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRazon.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDireccion.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtDireccion.Focus()
        End If
    End Sub

    Private Sub txtDireccion_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDireccion.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNumExt.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtNumExt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' In this chain txtNumExt comes before txtNumInt.
    ''' </summary>
    Private Sub txtNumExt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumExt.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNumInt.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtNumInt.Focus()
        End If
    End Sub

    Private Sub txtNumInt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumInt.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCiudad.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtCiudad.Focus()
        End If
    End Sub

    Private Sub txtCiudad_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCiudad.KeyDown
        If e.KeyCode = Keys.Enter Then
            dropEstado.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            dropEstado.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Moving on from the state combo does not itself reload postal codes; only a change of
    ''' selection does.
    ''' </summary>
    Private Sub dropEstado_KeyDown(sender As Object, e As KeyEventArgs) Handles dropEstado.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPais.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtPais.Focus()
        End If
    End Sub

    Private Sub txtPais_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPais.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtMunicipio.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtMunicipio.Focus()
        End If
    End Sub

    Private Sub txtMunicipio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMunicipio.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtColonia.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtColonia.Focus()
        End If
    End Sub

    Private Sub txtColonia_KeyDown(sender As Object, e As KeyEventArgs) Handles txtColonia.KeyDown
        If e.KeyCode = Keys.Enter Then
            dropCodigoPostal.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            dropCodigoPostal.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaves the postal-code combo whether or not an item is selected; ValidaCliente flags an
    ''' empty choice later.
    ''' </summary>
    Private Sub dropCodigoPostal_KeyDown(sender As Object, e As KeyEventArgs) Handles dropCodigoPostal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtTelefono.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtTelefono.Focus()
        End If
    End Sub

    Private Sub txtTelefono_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTelefono.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCuenta.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtCuenta.Focus()
        End If
    End Sub

    Private Sub txtCuenta_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCuenta.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtBanco.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            txtBanco.Focus()
        End If
    End Sub

    Private Sub txtBanco_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBanco.KeyDown
        If e.KeyCode = Keys.Enter Then
            dropMetodoPago.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            dropMetodoPago.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Last link: dropRegimenFiscal has no KeyDown handler here, so the chain ends there.
    ''' </summary>
    Private Sub dropMetodoPago_KeyDown(sender As Object, e As KeyEventArgs) Handles dropMetodoPago.KeyDown
        If e.KeyCode = Keys.Enter Then
            dropRegimenFiscal.Focus()
        End If

        If e.KeyCode = Keys.Tab Then
            dropRegimenFiscal.Focus()
        End If
    End Sub
End Class
