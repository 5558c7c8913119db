' Windows Forms screen that captures an invoice, then calls Arrendamiento to generate it, runs
' TimbrarXML_WS on it, prints it and mails it. At load, Arrendamiento fills the header combos.
' Enter then walks the header fields in a fixed order, and each combo must hold one of its own
' items or be empty. In the line grid, each Importe is computed from Cantidad and Precio, and
' Totales rolls the rows up into the total labels. Cancelled invoices to relate are collected in
' gridUUID by series and folio. On save, ValidaCampos and row pruning run first, then
' GeneraFactura reads the form and grid, the form is emptied, and a retry loop runs TimbrarXML_WS
' until FormTimbra answers OK or the user gives up.
Imports System.IO
Imports Gma.QrCodeNet.Encoding
Imports System.Drawing.Imaging
Imports Gma.QrCodeNet.Encoding.Windows.Render

Public Class FormFacturacion
    ''' <summary>
    ''' Single Arrendamiento instance that fills every combo and answers every lookup, check and
    ''' invoice step on this form.
    ''' </summary>
    Dim objArrendamiento As New Arrendamiento
    ''' <summary>
    ''' Replaced with a new instance on each save. After GeneraFactura it holds the object that
    ''' method returned, and LeeXML40 replaces it again once FormTimbra answers OK.
    ''' </summary>
    Dim objFacturaSAT As New FacturaSAT()
    ''' <summary>
    ''' Header of the invoice, rebuilt on each save from the combos, the date, the exchange rate box
    ''' and the total labels.
    ''' </summary>
    Dim objFactura As New Factura()
    Dim PDialogBox As Panel
    Public Sub New()
        InitializeComponent()
        PDialogBox = New Panel
        Me.Controls.Add(PDialogBox)
    End Sub
    Private Sub FormFacturacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objArrendamiento.ComboBoxClientes(dropClientes)
        objArrendamiento.ComboBoxUSOCFDI(dropUSOCFDI)
        ' dropFormapago is filled by ComboBoxMetodoPago and dropMetodoPago by ComboBoxFormaPago.
        objArrendamiento.ComboBoxMetodoPago(dropFormapago)
        objArrendamiento.ComboBoxFormaPago(dropMetodoPago)
        objArrendamiento.ComboBoxSerieFacturas(dropSerie)
        ' Inmueble is not asked for one receptor value. Its combo stays unfilled and disabled,
        ' ValidaCampos skips it, and Enter from dropMetodoPago jumps over it.
        If Not Globales.RECEPTOR = "OBRAS DEL VALLE" Then
            objArrendamiento.ComboBoxInmueble(dropInmueble)
            dropInmueble.Enabled = True
        Else
            dropInmueble.Enabled = False
        End If
        objArrendamiento.ComboBoxMoneda(dropMoneda)
        ' Typing in dropCondicion suggests and completes from its own items. This fits its
        ' Validating rule that non-empty text must equal an item.
        dropCondicion.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        dropCondicion.AutoCompleteSource = AutoCompleteSource.ListItems
        ' Only the date part is kept, so BtnGuardar can tell a save for today from one for another
        ' day by comparing with DateTime.Now.Date.
        Me.dateFecha.Value = DateTime.Now.Date
    End Sub
    Private Sub pFacturacion_Paint(sender As Object, e As PaintEventArgs) Handles pFacturacion.Paint
        ' Each frame sits one pixel outside its combo on every side. ValidaCampos draws the same
        ' rectangles in red for a missing value or in a lighter grey for a filled one.
        Dim colorMarco As Color = Color.FromArgb(155, 155, 155)
        Using myBrush As New SolidBrush(colorMarco)
            Using myPen As New Pen(myBrush)

                e.Graphics.DrawRectangle(myPen, dropClientes.Left - 1, dropClientes.Top - 1, dropClientes.Width + 1, dropClientes.Height + 1)
                e.Graphics.DrawRectangle(myPen, dropUSOCFDI.Left - 1, dropUSOCFDI.Top - 1, dropUSOCFDI.Width + 1, dropUSOCFDI.Height + 1)
                e.Graphics.DrawRectangle(myPen, dropFormapago.Left - 1, dropFormapago.Top - 1, dropFormapago.Width + 1, dropFormapago.Height + 1)
                e.Graphics.DrawRectangle(myPen, dropMetodoPago.Left - 1, dropMetodoPago.Top - 1, dropMetodoPago.Width + 1, dropMetodoPago.Height + 1)
                e.Graphics.DrawRectangle(myPen, dropInmueble.Left - 1, dropInmueble.Top - 1, dropInmueble.Width + 1, dropInmueble.Height + 1)
                e.Graphics.DrawRectangle(myPen, dropMoneda.Left - 1, dropMoneda.Top - 1, dropMoneda.Width + 1, dropMoneda.Height + 1)
                e.Graphics.DrawRectangle(myPen, dropCondicion.Left - 1, dropCondicion.Top - 1, dropCondicion.Width + 1, dropCondicion.Height + 1)
            End Using
        End Using
    End Sub

    Private Sub dropClientes_KeyDown(sender As Object, e As KeyEventArgs) Handles dropClientes.KeyDown
        ' Enter walks the header in a fixed order: clientes, fecha, condicion, USO CFDI,
        ' dropFormapago, dropMetodoPago, inmueble, moneda and then the exchange rate box. Each
        ' control has its own handler.
        If e.KeyCode = Keys.Enter Then
            dateFecha.Focus()
        End If
    End Sub
    Private Sub dateFecha_KeyDown(sender As Object, e As KeyEventArgs) Handles dateFecha.KeyDown
        If e.KeyCode = Keys.Enter Then
            dropCondicion.Focus()
        End If
    End Sub
    Private Sub dropCondicion_KeyDown(sender As Object, e As KeyEventArgs) Handles dropCondicion.KeyDown
        If e.KeyCode = Keys.Enter Then
            dropUSOCFDI.Focus()
        End If
    End Sub
    Private Sub dropUSOCFDI_KeyDown(sender As Object, e As KeyEventArgs) Handles dropUSOCFDI.KeyDown
        If e.KeyCode = Keys.Enter Then
            dropFormapago.Focus()
        End If
    End Sub
    Private Sub dropFormapago_KeyDown(sender As Object, e As KeyEventArgs) Handles dropFormapago.KeyDown
        If e.KeyCode = Keys.Enter Then
            dropMetodoPago.Focus()
        End If
    End Sub
    Private Sub dropMetodoPago_KeyDown(sender As Object, e As KeyEventArgs) Handles dropMetodoPago.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' For the receptor whose inmueble combo is disabled, Enter goes straight to the
            ' currency combo.
            If Globales.RECEPTOR = "OBRAS DEL VALLE" Then
                dropMoneda.Focus()
            Else
                dropInmueble.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Under Mono the Enter character that follows each KeyDown above reaches the combo's text box,
    ''' which drops the selection while the item still shows; it is consumed here.
    ''' </summary>
    Private Sub drop_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dropClientes.KeyPress, dropCondicion.KeyPress, dropUSOCFDI.KeyPress, dropFormapago.KeyPress, dropMetodoPago.KeyPress, dropInmueble.KeyPress, dropMoneda.KeyPress, dropSerie.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub
    Private Sub dropInmueble_KeyDown(sender As Object, e As KeyEventArgs) Handles dropInmueble.KeyDown
        If e.KeyCode = Keys.Enter Then
            dropMoneda.Focus()
        End If
    End Sub
    Private Sub dropMoneda_KeyDown(sender As Object, e As KeyEventArgs) Handles dropMoneda.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtTC.Focus()
        End If
    End Sub
    Private Sub dropClientes_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles dropClientes.Validating
        ' FindStringExact ignores case and returns -1 when no item matches the whole text. An
        ' empty box passes here and is caught by ValidaCampos on save, so the user can leave a
        ' combo blank while moving around.
        If dropClientes.FindStringExact(dropClientes.Text) < 0 Then
            If Not dropClientes.Text = String.Empty Then
                ' Cancelling keeps focus in the combo until its text matches an item or is erased.
                e.Cancel = True
                Using FormMsgBox As New FormMsgBox
                    FormMsgBox.mensaje = "Seleccione un elemento de la lista"
                    FormMsgBox.titulo = "Mensaje"
                    FormMsgBox.solicitud = False
                    FormMsgBox.ShowDialog()
                End Using
            End If
        End If
    End Sub

    Private Sub dropCondicion_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles dropCondicion.Validating
        If dropCondicion.FindStringExact(dropCondicion.Text) < 0 Then
            If Not dropCondicion.Text = String.Empty Then
                e.Cancel = True
                Using FormMsgBox As New FormMsgBox
                    FormMsgBox.mensaje = "Seleccione un elemento de la lista"
                    FormMsgBox.titulo = "Mensaje"
                    FormMsgBox.solicitud = False
                    FormMsgBox.ShowDialog()
                End Using
            End If
        End If
    End Sub
    Private Sub dropUSOCFDI_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles dropUSOCFDI.Validating
        If dropUSOCFDI.FindStringExact(dropUSOCFDI.Text) < 0 Then
            If Not dropUSOCFDI.Text = String.Empty Then
                e.Cancel = True
                Using FormMsgBox As New FormMsgBox
                    FormMsgBox.mensaje = "Seleccione un elemento de la lista"
                    FormMsgBox.titulo = "Mensaje"
                    FormMsgBox.solicitud = False
                    FormMsgBox.ShowDialog()
                End Using
            End If
        End If
    End Sub
    Private Sub dropFormapago_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles dropFormapago.Validating
        If dropFormapago.FindStringExact(dropFormapago.Text) < 0 Then
            If Not dropFormapago.Text = String.Empty Then
                e.Cancel = True
                Using FormMsgBox As New FormMsgBox
                    FormMsgBox.mensaje = "Seleccione un elemento de la lista"
                    FormMsgBox.titulo = "Mensaje"
                    FormMsgBox.solicitud = False
                    FormMsgBox.ShowDialog()
                End Using
            End If
        End If
    End Sub
    Private Sub dropMetodoPago_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles dropMetodoPago.Validating
        If dropMetodoPago.FindStringExact(dropMetodoPago.Text) < 0 Then
            If Not dropMetodoPago.Text = String.Empty Then
                e.Cancel = True
                Using FormMsgBox As New FormMsgBox
                    FormMsgBox.mensaje = "Seleccione un elemento de la lista"
                    FormMsgBox.titulo = "Mensaje"
                    FormMsgBox.solicitud = False
                    FormMsgBox.ShowDialog()
                End Using
            End If
        End If
    End Sub
    Private Sub dropInmueble_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles dropInmueble.Validating
        If dropInmueble.FindStringExact(dropInmueble.Text) < 0 Then
            If Not dropInmueble.Text = String.Empty Then
                e.Cancel = True
                Using FormMsgBox As New FormMsgBox
                    FormMsgBox.mensaje = "Seleccione un elemento de la lista"
                    FormMsgBox.titulo = "Mensaje"
                    FormMsgBox.solicitud = False
                    FormMsgBox.ShowDialog()
                End Using
            End If
        End If
    End Sub
    Private Sub dropMoneda_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles dropMoneda.Validating
        If dropMoneda.FindStringExact(dropMoneda.Text) < 0 Then
            If Not dropMoneda.Text = String.Empty Then
                e.Cancel = True
                Using FormMsgBox As New FormMsgBox
                    FormMsgBox.mensaje = "Seleccione un elemento de la lista"
                    FormMsgBox.titulo = "Mensaje"
                    FormMsgBox.solicitud = False
                    FormMsgBox.ShowDialog()
                End Using
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves the grid one row down after this event, so the next cell is picked once the grid
    ''' is done with the key: Enter walks Codigo Fiscal, Unidad, Cantidad, Descripcion and Precio of
    ''' the edited row, and after Precio lands on Codigo Fiscal of the next row. By then a typed new
    ''' row is a row of its own.
    ''' </summary>
    Private Sub gridFacturas_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles gridFacturas.CellEndEdit
        ' e is passed along so SiguienteCelda still knows which cell ended its edit, even though
        ' the grid's current cell has moved by the time it runs.
        BeginInvoke(New Action(Of DataGridViewCellEventArgs)(AddressOf SiguienteCelda), e)
    End Sub
    Private Sub SiguienteCelda(e As DataGridViewCellEventArgs)
        Try
            If gridFacturas.Rows.Count > 0 Then
                ' e.RowIndex is the edited row. The grid's current row is not used, because Enter
                ' has already moved it down by now.
                With gridFacturas.Rows(e.RowIndex)
                    If Not .IsNewRow Then
                        If e.ColumnIndex = 1 Then
                            gridFacturas.CurrentCell = gridFacturas(2, e.RowIndex)
                        End If
                        If e.ColumnIndex = 2 Then
                            ' Leaving Unidad fills ClClaveUnidad from GetClaveUnidad with the
                            ' typed unit. An empty Unidad leaves whatever key the row already had.
                            If .Cells("ClUnidad").Value <> String.Empty Then .Cells("ClClaveUnidad").Value = objArrendamiento.GetClaveUnidad(.Cells("ClUnidad").Value)
                            gridFacturas.CurrentCell = gridFacturas(3, e.RowIndex)
                        End If
                        If e.ColumnIndex = 3 Then
                            gridFacturas.CurrentCell = gridFacturas(4, e.RowIndex)
                        End If
                        If e.ColumnIndex = 4 Then
                            gridFacturas.CurrentCell = gridFacturas(5, e.RowIndex)
                        End If
                        If e.ColumnIndex = 5 Then
                            ' When e.RowIndex + 1 is past the last row, the indexer throws, and
                            ' the Catch below leaves the current cell where the grid put it.
                            gridFacturas.CurrentCell = gridFacturas(1, e.RowIndex + 1)
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub gridFacturas_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles gridFacturas.EditingControlShowing
        ' The grid reuses one TextBox editor across cells, so the previous cell's KeyPress
        ' handler, autocomplete source and casing are reset first. Removing the handler before
        ' adding it also keeps Cantidad_KeyPress from being attached twice.
        Dim allowEditTextBox As TextBox = CType(e.Control, TextBox)
        RemoveHandler allowEditTextBox.KeyPress, New KeyPressEventHandler(AddressOf Cantidad_KeyPress)
        allowEditTextBox.AutoCompleteCustomSource = Nothing
        allowEditTextBox.CharacterCasing = CharacterCasing.Normal
        ' Column 2 (Unidad) edits in upper case with suggestions from
        ' AutoCompleteCollectionUnidad. The list is fetched again each time an editor opens there.
        If gridFacturas.CurrentCell.ColumnIndex = 2 Then
            allowEditTextBox.CharacterCasing = CharacterCasing.Upper
            Dim col_collection As AutoCompleteStringCollection = objArrendamiento.AutoCompleteCollectionUnidad()
            allowEditTextBox.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            allowEditTextBox.AutoCompleteSource = AutoCompleteSource.CustomSource
            allowEditTextBox.AutoCompleteCustomSource = col_collection
        ElseIf gridFacturas.CurrentCell.ColumnIndex = 3 Then
            ' Columns 3, 5 and 6 accept only numbers, through Cantidad_KeyPress.
            AddHandler allowEditTextBox.KeyPress, New KeyPressEventHandler(AddressOf Cantidad_KeyPress)
        ElseIf gridFacturas.CurrentCell.ColumnIndex = 5 Then
            AddHandler allowEditTextBox.KeyPress, New KeyPressEventHandler(AddressOf Cantidad_KeyPress)
        ElseIf gridFacturas.CurrentCell.ColumnIndex = 6 Then
            AddHandler allowEditTextBox.KeyPress, New KeyPressEventHandler(AddressOf Cantidad_KeyPress)
        End If
    End Sub

    Private Sub Cantidad_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Nothing is filtered while the grid has no current cell.
        If Not gridFacturas.CurrentCell Is Nothing Then
            Dim objTextBox As TextBox = TryCast(sender, TextBox)
            ' Digits and control keys such as Backspace always pass. A point passes only while the
            ' text holds none, so after "12.5" a second point is refused. Any other character is
            ' dropped.
            If Char.IsDigit(e.KeyChar) Then
                e.Handled = False
            ElseIf Char.IsControl(e.KeyChar) Then
                e.Handled = False
            ElseIf (e.KeyChar = "." And Not objTextBox.Text.IndexOf(".")) Then
                e.Handled = True
            ElseIf e.KeyChar = "." Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub gridFacturas_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles gridFacturas.CellValidating
        ' FormattedValue is the text as typed, checked before it is committed to the cell.
        Dim valor As String = e.FormattedValue.ToString()
        If Not valor = String.Empty Then
            ' Only clCodigoFiscal is checked, and an empty code is accepted here. BtnGuardar later
            ' drops rows whose column 1 or column 2 is empty.
            If gridFacturas.Columns(e.ColumnIndex).Name = "clCodigoFiscal" Then
                If Not objArrendamiento.CodigofiscalExiste(valor) Then
                    ' CancelEdit puts back the cell's previous value, and e.Cancel keeps the cell
                    ' current, so the user cannot move on with an unknown code.
                    gridFacturas.CancelEdit()
                    e.Cancel = True
                    Using FormMsgBox As New FormMsgBox
                        FormMsgBox.mensaje = "Codigo fiscal no valido"
                        FormMsgBox.titulo = "Mensaje"
                        FormMsgBox.solicitud = False
                        FormMsgBox.ShowDialog()
                    End Using
                End If
            End If
        End If
    End Sub
    Private Sub txtTC_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTC.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves into the grid only while rows can be added. It lands on column 1, Codigo
            ' Fiscal, of the current row or, when there is none, of row 0.
            If gridFacturas.AllowUserToAddRows Then
                gridFacturas.Focus()
                ' Windows' grid takes its first row on focus; Mono's has no current row until a cell is picked.
                gridFacturas.CurrentCell = gridFacturas(1, If(gridFacturas.CurrentRow?.Index, 0))
            End If
        End If
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' Leaving the current cell commits the row being typed; Mono's grid otherwise loses it and
        ' gives no new row back after the save.
        gridFacturas.CurrentCell = Nothing
        ' Turning off row adding removes the new-row placeholder, so pruning and GeneraFactura see
        ' only typed rows. Every path that keeps the invoice on the form turns adding back on, and
        ' NuevoDocumento does so after a successful generation.
        gridFacturas.AllowUserToAddRows = False

        If ValidaCampos() Then
            With gridFacturas
                ' Walking from the last index down keeps the indices of rows not yet visited valid
                ' while rows are removed. Any row missing its column 1 or column 2 value is
                ' dropped.
                For I = .RowCount - 1 To 0 Step -1
                    If .Rows(I).Cells(1).Value Is Nothing Or .Rows(I).Cells(2).Value Is Nothing Then
                        If Not .Rows(I).IsNewRow Then .Rows.Remove(.Rows(I))
                    End If
                Next
            End With
            ' If every row was dropped, the invoice is refused in the Else branch below.
            If gridFacturas.Rows.Count > 0 Then
                objFacturaSAT = New FacturaSAT()
                objFactura = New Factura()
                objFactura.IdCliente = dropClientes.SelectedValue
                objFactura.cliente = dropClientes.Text
                objFactura.Fecha = dateFecha.Value.Date
                ' These labels hold text in the Totales format, with thousands separators and four
                ' decimals, such as "1,160.0000". SubTotal gets the SUBTOTAL label, which already
                ' includes IVA.
                objFactura.SubTotal = Lbl_SUBTOTAL.Text
                objFactura.Iva = Lbl_IVA.Text
                objFactura.Total = Lbl_TOTAL.Text
                objFactura.Condicion = dropCondicion.Text
                objFactura.ManIva = True
                objFactura.ManRetISR = True
                objFactura.ManRetIva = True
                objFactura.c_UsoCFDI = dropUSOCFDI.SelectedValue
                ' c_FormaPago comes from dropMetodoPago and c_metodoPago from dropFormapago,
                ' matching the lists Form_Load put into each combo.
                objFactura.c_FormaPago = dropMetodoPago.SelectedValue
                objFactura.c_metodoPago = dropFormapago.SelectedValue
                objFactura.IdInmueble = dropInmueble.SelectedValue
                objFactura.c_Moneda = dropMoneda.SelectedValue
                objFactura.TipoC = txtTC.Text
                ' tipo_factura is 1 for three receptor values and 2 for two others. Any other
                ' receptor leaves it as a new FacturaSAT has it. The same five values pick the
                ' report in the Select Case below, so adding a receptor touches both places.
                If Globales.RECEPTOR = "MARIA LOPEZ" Or Globales.RECEPTOR = "JUAN LOPEZ" Or Globales.RECEPTOR = "LUIS LOPEZ" Then
                    objFacturaSAT.tipo_factura = 1
                ElseIf Globales.RECEPTOR = "OBRAS DEL VALLE" Or Globales.RECEPTOR = "BIENES RAICES MIRADOR" Then
                    objFacturaSAT.tipo_factura = 2
                End If
                objFacturaSAT.tipo_documento = 1
                objFacturaSAT.facturaTC = txtTC.Text
                objFacturaSAT.idcliente = dropClientes.SelectedValue
                ' A save for today takes the current moment. fechaHora holds that moment as text
                ' in the pattern yyyy-MM-ddTHH:mm:ss, with the T written literally.
                If Convert.ToDateTime(dateFecha.Value) = DateTime.Now.Date Then
                    objFacturaSAT.fecha_factura = DateTime.Now
                    objFacturaSAT.fechaHora = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss")
                Else
                    ' For another day, the picked date is joined with the current time of day.
                    objFacturaSAT.fecha_factura = Convert.ToDateTime(String.Format("{0:yyyy-MM-dd} {1:HH:mm:ss}", dateFecha.Value, DateTime.Now))
                    objFacturaSAT.fechaHora = Convert.ToDateTime(String.Format("{0:yyyy-MM-dd} {1:HH:mm:ss}", dateFecha.Value, DateTime.Now)).ToString("yyyy-MM-ddTHH:mm:ss")
                End If
                ' tipo_relacion is set whether or not any invoices are related.
                objFacturaSAT.tipo_relacion = "04"
                ' The list is created only when gridUUID has rows. With none, the loop below runs
                ' zero times and UUIDRelacionados stays as the new FacturaSAT left it.
                If gridUUID.RowCount > 0 Then objFacturaSAT.UUIDRelacionados = New List(Of String)
                For Each row As DataGridViewRow In gridUUID.Rows
                    If row Is Nothing Then Continue For
                    objFacturaSAT.UUIDRelacionados.Add(row.Cells("cUUID").Value.ToString())
                Next
                ' Must run before NuevoDocumento, which empties gridFacturas. If it fails, nothing is
                ' stored and the form keeps the invoice.
                Try
                    ' The returned object replaces objFacturaSAT. It is the one whose
                    ' archivo_timbrar, archivo_errores, archivo_CFD and archivo_PDF are read
                    ' below.
                    objFacturaSAT = objArrendamiento.GeneraFactura(objFacturaSAT, objFactura, gridFacturas)
                Catch ex As Exception
                    Using FormMsgBox As New FormMsgBox
                        FormMsgBox.mensaje = "Error:  " + ex.Message
                        FormMsgBox.titulo = "Factura no generada"
                        FormMsgBox.solicitud = False
                        FormMsgBox.ShowDialog()
                    End Using
                    ' Row adding is turned back on so the user can correct the invoice and save
                    ' again.
                    gridFacturas.AllowUserToAddRows = True
                    Exit Sub
                End Try
                ' From here on the form is blank. The invoice exists only in objFacturaSAT, so a
                ' failure below does not put it back on screen.
                NuevoDocumento()
                ' Each pass calls TimbrarXML_WS again and shows FormTimbra. The loop ends on OK
                ' from FormTimbra or when the user declines a retry.
                Do
                    ' The returned text is shown to the user only when FormTimbra does not answer
                    ' OK.
                    Dim errorTimbrado = objArrendamiento.TimbrarXML_WS(objFacturaSAT)
                    Using FormTimbra As New FormTimbra
                        FormTimbra.archivo_timbrar = objFacturaSAT.archivo_timbrar
                        Dim result As DialogResult = FormTimbra.ShowDialog()
                        If result = System.Windows.Forms.DialogResult.OK Then
                            ' LeeXML40 returns the object whose RFCs, total, folio fiscal,
                            ' SelloCFD, serie, folio and PDF path are read below.
                            objFacturaSAT = objArrendamiento.LeeXML40(objFacturaSAT)
                            ' Level H is the highest error correction level of the QR standard.
                            Dim qrEncoder As Gma.QrCodeNet.Encoding.QrEncoder = New Gma.QrCodeNet.Encoding.QrEncoder(ErrorCorrectionLevel.H)
                            ' The QR text joins the issuer and receiver RFC, the total with ten
                            ' integer and six decimal digits (1160.5 becomes 0000001160.500000),
                            ' the folio fiscal and the last 8 characters of SelloCFD. SelloCFD
                            ' must therefore be at least 8 characters long for Substring.
                            Dim qrCode As Gma.QrCodeNet.Encoding.QrCode = qrEncoder.Encode("https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?re=" + objFacturaSAT.emisorRFC + "&rr=" + objFacturaSAT.receptorRFC + "&tt=" +
                                                                                            Format(objFacturaSAT.total_factura, "0000000000.000000") + "&id=" + objFacturaSAT.folio_fiscal + "&fe=" +
                                            objFacturaSAT.SelloCFD.Substring(objFacturaSAT.SelloCFD.Length - 8, 8))
                            ' Each module is drawn 2 pixels wide, black on white, with a quiet
                            ' zone two modules wide.
                            Dim renderer = New GraphicsRenderer(New FixedModuleSize(2, QuietZoneModules.Two), Brushes.Black, Brushes.White)
                            ' The image is written as PNG data to one fixed file, which is
                            ' overwritten on each invoice.
                            Using stream = New FileStream("c:\Punto de Venta\SelloBD.jpg", FileMode.Create)
                                renderer.WriteToStream(qrCode.Matrix, ImageFormat.Png, stream)
                            End Using
                            Using FormReportes As New FormReportes
                                ' A receptor value not listed here leaves tipo_reporte as
                                ' FormReportes sets it.
                                Select Case Globales.RECEPTOR
                                    Case "MARIA LOPEZ" : FormReportes.tipo_reporte = "FacturaHP"
                                    Case "JUAN LOPEZ" : FormReportes.tipo_reporte = "FacturaPP"
                                    Case "LUIS LOPEZ" : FormReportes.tipo_reporte = "FacturaEP"
                                    Case "OBRAS DEL VALLE" : FormReportes.tipo_reporte = "FacturaGALDATOR"
                                    Case "BIENES RAICES MIRADOR" : FormReportes.tipo_reporte = "FacturaIslaP"
                                End Select
                                FormReportes.seriefac = objFacturaSAT.serie_factura
                                FormReportes.foliofac = objFacturaSAT.folio_factura
                                FormReportes.rutaFacturaPDF = objFacturaSAT.archivo_PDF
                                FormReportes.ShowDialog()

                            End Using
                            ' Mail is sent only on the OK path, after the report dialog has
                            ' closed.
                            objArrendamiento.EnvioCorreoDeFacturas(objFacturaSAT.IdFacturaSat)
                            Exit Do
                        Else
                            Using FormMsgBox As New FormMsgBox
                                FormMsgBox.mensaje = "Error:  " + errorTimbrado
                                FormMsgBox.titulo = "Factura sin timbrar ¿Desea reintentar? "
                                FormMsgBox.solicitud = True
                                Dim r = FormMsgBox.ShowDialog()
                                If r = System.Windows.Forms.DialogResult.OK Then
                                    ' Before a retry, the file at archivo_errores is moved back to
                                    ' archivo_CFD when it exists. File.Move throws if a file
                                    ' already sits at archivo_CFD.
                                    If System.IO.File.Exists(objFacturaSAT.archivo_errores) Then
                                        System.IO.File.Move(objFacturaSAT.archivo_errores, objFacturaSAT.archivo_CFD)
                                    End If
                                Else
                                    ' Declining leaves the loop with no report and no mail, and
                                    ' the form stays cleared.
                                    Exit Do
                                End If
                            End Using
                            Continue Do
                        End If
                    End Using
                Loop
            Else
                Using FormMsgBox As New FormMsgBox
                    FormMsgBox.mensaje = "No se puede realizar la factura sin registros"
                    FormMsgBox.titulo = "Mensaje"
                    FormMsgBox.solicitud = False
                    FormMsgBox.ShowDialog()

                End Using
                ' Row adding is restored so the user can type lines again.
                gridFacturas.AllowUserToAddRows = True
            End If
        Else
            Using FormMsgBox As New FormMsgBox
                FormMsgBox.mensaje = "Los campos marcado en rojo son obligatorios"
                FormMsgBox.titulo = "Mensaje"
                FormMsgBox.solicitud = False
                FormMsgBox.ShowDialog()
            End Using
            gridFacturas.AllowUserToAddRows = True
        End If

    End Sub

    ''' <summary>
    ''' Checks every required header field, not just up to the first failure, so all missing fields
    ''' are marked at once. Each field is framed red when missing or light grey when present, and
    ''' the function returns False if any is missing.
    ''' </summary>
    Public Function ValidaCampos()
        Dim colorMarco As Color = Color.Red
        ValidaCampos = True
        If dropClientes.SelectedIndex = -1 Then
            ValidaCampos = False
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    ' CreateGraphics draws straight onto the panel outside Paint, so the next
                    ' repaint of pFacturacion restores the grey frames from pFacturacion_Paint.
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropClientes.Left - 1, dropClientes.Top - 1, dropClientes.Width + 1, dropClientes.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        Else
            colorMarco = Color.FromArgb(240, 240, 240)
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropClientes.Left - 1, dropClientes.Top - 1, dropClientes.Width + 1, dropClientes.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        End If
        If dropCondicion.SelectedIndex = -1 Then
            ValidaCampos = False
            colorMarco = Color.Red
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropCondicion.Left - 1, dropCondicion.Top - 1, dropCondicion.Width + 1, dropCondicion.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        Else
            colorMarco = Color.FromArgb(240, 240, 240)
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropCondicion.Left - 1, dropCondicion.Top - 1, dropCondicion.Width + 1, dropCondicion.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        End If
        If dropUSOCFDI.SelectedIndex = -1 Then
            ValidaCampos = False
            colorMarco = Color.Red
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropUSOCFDI.Left - 1, dropUSOCFDI.Top - 1, dropUSOCFDI.Width + 1, dropUSOCFDI.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        Else
            colorMarco = Color.FromArgb(240, 240, 240)
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropUSOCFDI.Left - 1, dropUSOCFDI.Top - 1, dropUSOCFDI.Width + 1, dropUSOCFDI.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        End If
        If dropFormapago.SelectedIndex = -1 Then
            ValidaCampos = False
            colorMarco = Color.Red
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropFormapago.Left - 1, dropFormapago.Top - 1, dropFormapago.Width + 1, dropFormapago.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        Else
            colorMarco = Color.FromArgb(240, 240, 240)
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropFormapago.Left - 1, dropFormapago.Top - 1, dropFormapago.Width + 1, dropFormapago.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        End If
        If dropMetodoPago.SelectedIndex = -1 Then
            ValidaCampos = False
            colorMarco = Color.Red
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropMetodoPago.Left - 1, dropMetodoPago.Top - 1, dropMetodoPago.Width + 1, dropMetodoPago.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        Else
            colorMarco = Color.FromArgb(240, 240, 240)
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropMetodoPago.Left - 1, dropMetodoPago.Top - 1, dropMetodoPago.Width + 1, dropMetodoPago.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        End If
        ' dropInmueble is required for every receptor except the one whose combo Form_Load
        ' disables.
        If Not Globales.RECEPTOR = "OBRAS DEL VALLE" Then
            If dropInmueble.SelectedIndex = -1 Then
                ValidaCampos = False
                colorMarco = Color.Red
                Using myBrush As New SolidBrush(colorMarco)
                    Using myPen As New Pen(myBrush)
                        pFacturacion.CreateGraphics.DrawRectangle(myPen, dropInmueble.Left - 1, dropInmueble.Top - 1, dropInmueble.Width + 1, dropInmueble.Height + 1) 'Dibuja al imput evento
                    End Using
                End Using
            Else
                colorMarco = Color.FromArgb(240, 240, 240)
                Using myBrush As New SolidBrush(colorMarco)
                    Using myPen As New Pen(myBrush)
                        pFacturacion.CreateGraphics.DrawRectangle(myPen, dropInmueble.Left - 1, dropInmueble.Top - 1, dropInmueble.Width + 1, dropInmueble.Height + 1) 'Dibuja al imput evento
                    End Using
                End Using
            End If
        End If
        If dropMoneda.SelectedIndex = -1 Then
            ValidaCampos = False
            colorMarco = Color.Red
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropMoneda.Left - 1, dropMoneda.Top - 1, dropMoneda.Width + 1, dropMoneda.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        Else
            colorMarco = Color.FromArgb(240, 240, 240)
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, dropMoneda.Left - 1, dropMoneda.Top - 1, dropMoneda.Width + 1, dropMoneda.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        End If
        ' Text made only of whitespace counts as empty. The box's own KeyPress filter lets in only
        ' digits and a single point.
        If txtTC.Text Is String.Empty OrElse String.IsNullOrWhiteSpace(txtTC.Text) Then
            ValidaCampos = False
            colorMarco = Color.Red
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, txtTC.Left - 1, txtTC.Top - 1, txtTC.Width + 1, txtTC.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        Else
            colorMarco = Color.FromArgb(240, 240, 240)
            Using myBrush As New SolidBrush(colorMarco)
                Using myPen As New Pen(myBrush)
                    pFacturacion.CreateGraphics.DrawRectangle(myPen, txtTC.Left - 1, txtTC.Top - 1, txtTC.Width + 1, txtTC.Height + 1) 'Dibuja al imput evento
                End Using
            End Using
        End If
        ' True only if none of the checks above set it to False.
        Return ValidaCampos
    End Function
    ''' <summary>
    ''' Recomputes all six totals from the Importe of every row. For one row with Importe 1000: IVA
    ''' 160, SUBTOTAL 1160, RetencionIsr 100, RetencionIva 106.67, Total 953.33.
    ''' </summary>
    Public Sub Totales()
        ' The new-row placeholder stays: its empty Importe adds nothing, and hiding it while the grid
        ' moves into it breaks Mono's grid.
        Dim Renta As Decimal
        Dim IVA As Decimal
        Dim SUBTOTAL As Decimal
        Dim RetencionIva As Decimal
        Dim RetencionIsr As Decimal
        Dim Total As Decimal
        ' Importe is summed over every row. SUBTOTAL and Total are recomputed from the running
        ' sums on each pass, so after the last row they cover all rows.
        For Each row As DataGridViewRow In gridFacturas.Rows
            If row Is Nothing Then Continue For
            ' Val reads the leading number of the cell's text, and an empty cell adds 0.
            Renta += Val(row.Cells("ClImporte").Value)
            IVA += Val(row.Cells("ClImporte").Value) * 0.16
            SUBTOTAL = Renta + IVA
            RetencionIsr += Val(row.Cells("ClImporte").Value) * 0.1
            ' RetencionIva is two thirds of the 16% IVA on each Importe, so about 10.6667% of it.
            RetencionIva += Val(row.Cells("ClImporte").Value) * 0.16 * 2 / 3
            Total = Renta + IVA - RetencionIsr - RetencionIva
        Next
        ' Four decimals with thousands separators, so 1234.5 shows as "1,234.5000". NuevoDocumento
        ' resets these labels with two decimals.
        Lbl_RENTA.Text = Format(Renta, "##,##0.0000")
        Lbl_IVA.Text = Format(IVA, "##,##0.0000")
        Lbl_SUBTOTAL.Text = Format(SUBTOTAL, "##,##0.0000")
        Lbl_RETISR.Text = Format(RetencionIsr, "##,##0.0000")
        Lbl_RETIVA.Text = Format(RetencionIva, "##,##0.0000")
        Lbl_TOTAL.Text = Format(Total, "##,##0.0000")
    End Sub
    Private Sub gridFacturas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles gridFacturas.CellValueChanged
        If gridFacturas.Rows.Count > 0 Then
            ' CurrentRow is the edited row here, because the cell move in SiguienteCelda is posted
            ' with BeginInvoke and runs only after the value has been committed.
            If gridFacturas.CurrentRow IsNot Nothing Then
                With gridFacturas.CurrentRow
                    ' A change in Cantidad (column 3) or Precio (column 5) rewrites Importe as
                    ' their product and refreshes the totals; 2 × 500 gives 1000. Writing
                    ' ClImporte raises this event again for its own column, which neither branch
                    ' handles.
                    If e.ColumnIndex = 3 Then
                        .Cells("ClImporte").Value = .Cells("ClCantidad").Value * .Cells("ClPrecio").Value
                        Totales()
                    End If
                    If e.ColumnIndex = 5 Then
                        .Cells("ClImporte").Value = .Cells("ClCantidad").Value * .Cells("ClPrecio").Value
                        Totales()
                    End If
                End With
            End If
        End If
    End Sub
    Private Sub txtTC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTC.KeyPress
        ' Same filter as Cantidad_KeyPress, reading the box's text late-bound through sender.
        If Char.IsDigit(e.KeyChar) Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) Then
            e.Handled = False
        ElseIf e.KeyChar = "." And Not sender.Text.IndexOf(".") Then
            e.Handled = True
        ElseIf e.KeyChar = "." Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
    Sub NuevoDocumento()
        ' Clears both grids and every header field so the next invoice starts blank. BtnGuardar
        ' calls this right after GeneraFactura succeeds.
        gridFacturas.Rows.Clear()
        gridUUID.Rows.Clear()
        dateFecha.Value = DateTime.Now.Date
        ' Mono moves a bound list that is cleared back to its first item, so these are cleared twice.
        For Each drop In {dropClientes, dropUSOCFDI, dropFormapago, dropMetodoPago, dropInmueble, dropMoneda} : drop.SelectedIndex = -1 : Next
        dropClientes.SelectedIndex = -1
        dropCondicion.SelectedIndex = -1
        dropUSOCFDI.SelectedIndex = -1
        dropFormapago.SelectedIndex = -1
        dropMetodoPago.SelectedIndex = -1
        dropInmueble.SelectedIndex = -1
        dropMoneda.SelectedIndex = -1
        ' txtTC is refilled with TIPO_CAMBIO_DEFAULT rather than left empty.
        txtTC.Text = TIPO_CAMBIO_DEFAULT
        Lbl_RENTA.Text = Format(0, "##,##0.00")
        Lbl_IVA.Text = Format(0, "##,##0.00")
        Lbl_SUBTOTAL.Text = Format(0, "##,##0.00")
        Lbl_RETISR.Text = Format(0, "##,##0.00")
        Lbl_RETIVA.Text = Format(0, "##,##0.00")
        Lbl_TOTAL.Text = Format(0, "##,##0.00")
        ' Turns row adding back on after BtnGuardar turned it off, which brings back the new-row
        ' placeholder.
        gridFacturas.AllowUserToAddRows = True
    End Sub

    Private Sub dropSerie_KeyDown(sender As Object, e As KeyEventArgs) Handles dropSerie.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter from the series combo moves to the folio box, where Enter adds the related
            ' invoice.
            txtFolioCancelado.Focus()
        End If
    End Sub

    Private Sub txtFolioCancelado_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFolioCancelado.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' A folio already in gridUUID is refused whatever its series, since only cFolio is
            ' compared.
            For Each row As DataGridViewRow In gridUUID.Rows
                If row.Cells("cFolio").Value = txtFolioCancelado.Text Then
                    Using FormMsgBox As New FormMsgBox
                        FormMsgBox.mensaje = "No se permiten folios repetidos"
                        FormMsgBox.titulo = "Mensaje"
                        FormMsgBox.solicitud = False
                        FormMsgBox.ShowDialog()
                    End Using
                    Return
                End If
            Next
            ' A selected series and a non-empty folio are both needed before AddUUIDCancelado is
            ' called. It receives gridUUID itself, and on True the folio box is emptied for the
            ' next entry.
            If Not dropSerie.SelectedIndex = -1 And Not txtFolioCancelado.Text = String.Empty Then
                If Not objArrendamiento.AddUUIDCancelado(gridUUID, dropSerie.Text, txtFolioCancelado.Text) Then
                    Using FormMsgBox As New FormMsgBox
                        FormMsgBox.mensaje = "Factura no existe o no esta cancelada"
                        FormMsgBox.titulo = "Mensaje"
                        FormMsgBox.solicitud = False
                        FormMsgBox.ShowDialog()
                    End Using
                Else
                    txtFolioCancelado.Text = String.Empty
                End If
            Else
                Using FormMsgBox As New FormMsgBox
                    FormMsgBox.mensaje = "No se permiten campos vacios"
                    FormMsgBox.titulo = "Mensaje"
                    FormMsgBox.solicitud = False
                    FormMsgBox.ShowDialog()
                End Using
            End If
        End If
    End Sub


End Class
