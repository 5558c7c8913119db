<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormFacturacion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFacturacion))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pFacturacion = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pnlCorreo = New System.Windows.Forms.Panel()
        Me.TxtNumCheque = New Guna.UI.WinForms.GunaTextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.LblModulo = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.PictureBox()
        Me.BtnGuardar = New Guna.UI.WinForms.GunaButton()
        Me.txtTC = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel9 = New Guna.UI.WinForms.GunaLabel()
        Me.dropMoneda = New System.Windows.Forms.ComboBox()
        Me.GunaLabel8 = New Guna.UI.WinForms.GunaLabel()
        Me.dropInmueble = New System.Windows.Forms.ComboBox()
        Me.GunaLabel7 = New Guna.UI.WinForms.GunaLabel()
        Me.dropMetodoPago = New System.Windows.Forms.ComboBox()
        Me.GunaLabel6 = New Guna.UI.WinForms.GunaLabel()
        Me.dropFormapago = New System.Windows.Forms.ComboBox()
        Me.GunaLabel4 = New Guna.UI.WinForms.GunaLabel()
        Me.dropUSOCFDI = New System.Windows.Forms.ComboBox()
        Me.GunaLabel5 = New Guna.UI.WinForms.GunaLabel()
        Me.dropCondicion = New System.Windows.Forms.ComboBox()
        Me.GunaLabel3 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.dateFecha = New Guna.UI.WinForms.GunaDateTimePicker()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.dropClientes = New System.Windows.Forms.ComboBox()
        Me.fFolio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UUIDRelacionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.gridFacturas = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clCodigoFiscal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clUnidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clPrecio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clClaveUnidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lbl_RENTA = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel16 = New Guna.UI.WinForms.GunaLabel()
        Me.Lbl_SUBTOTAL = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel17 = New Guna.UI.WinForms.GunaLabel()
        Me.Lbl_IVA = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel18 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel19 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel20 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel21 = New Guna.UI.WinForms.GunaLabel()
        Me.Lbl_RETISR = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel11 = New Guna.UI.WinForms.GunaLabel()
        Me.Lbl_TOTAL = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel10 = New Guna.UI.WinForms.GunaLabel()
        Me.Lbl_RETIVA = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel12 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel13 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel14 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel15 = New Guna.UI.WinForms.GunaLabel()
        Me.gunaGroupBox1 = New Guna.UI.WinForms.GunaGroupBox()
        Me.dropSerie = New System.Windows.Forms.ComboBox()
        Me.GunaLabel22 = New Guna.UI.WinForms.GunaLabel()
        Me.txtFolioCancelado = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel23 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gridUUID = New System.Windows.Forms.DataGridView()
        Me.cFolio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cUUID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pFacturacion.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlCorreo.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.gridFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.gridUUID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pFacturacion
        '
        Me.pFacturacion.AutoScroll = True
        Me.pFacturacion.Controls.Add(Me.Panel1)
        Me.pFacturacion.Controls.Add(Me.dropSerie)
        Me.pFacturacion.Controls.Add(Me.GunaLabel22)
        Me.pFacturacion.Controls.Add(Me.txtFolioCancelado)
        Me.pFacturacion.Controls.Add(Me.GunaLabel23)
        Me.pFacturacion.Controls.Add(Me.gunaGroupBox1)
        Me.pFacturacion.Controls.Add(Me.Panel3)
        Me.pFacturacion.Controls.Add(Me.txtTC)
        Me.pFacturacion.Controls.Add(Me.GunaLabel9)
        Me.pFacturacion.Controls.Add(Me.dropMoneda)
        Me.pFacturacion.Controls.Add(Me.GunaLabel8)
        Me.pFacturacion.Controls.Add(Me.dropInmueble)
        Me.pFacturacion.Controls.Add(Me.GunaLabel7)
        Me.pFacturacion.Controls.Add(Me.dropMetodoPago)
        Me.pFacturacion.Controls.Add(Me.GunaLabel6)
        Me.pFacturacion.Controls.Add(Me.dropFormapago)
        Me.pFacturacion.Controls.Add(Me.GunaLabel4)
        Me.pFacturacion.Controls.Add(Me.dropUSOCFDI)
        Me.pFacturacion.Controls.Add(Me.GunaLabel5)
        Me.pFacturacion.Controls.Add(Me.dropCondicion)
        Me.pFacturacion.Controls.Add(Me.GunaLabel3)
        Me.pFacturacion.Controls.Add(Me.GunaLabel1)
        Me.pFacturacion.Controls.Add(Me.dateFecha)
        Me.pFacturacion.Controls.Add(Me.GunaLabel2)
        Me.pFacturacion.Controls.Add(Me.dropClientes)
        Me.pFacturacion.Dock = System.Windows.Forms.DockStyle.Left
        Me.pFacturacion.Location = New System.Drawing.Point(0, 0)
        Me.pFacturacion.Name = "pFacturacion"
        Me.pFacturacion.Size = New System.Drawing.Size(399, 783)
        Me.pFacturacion.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.pnlCorreo)
        Me.Panel3.Controls.Add(Me.BtnGuardar)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 811)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(382, 59)
        Me.Panel3.TabIndex = 303
        '
        'pnlCorreo
        '
        Me.pnlCorreo.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCorreo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCorreo.Controls.Add(Me.TxtNumCheque)
        Me.pnlCorreo.Controls.Add(Me.Panel8)
        Me.pnlCorreo.Location = New System.Drawing.Point(22, 11)
        Me.pnlCorreo.Name = "pnlCorreo"
        Me.pnlCorreo.Size = New System.Drawing.Size(60, 36)
        Me.pnlCorreo.TabIndex = 298
        Me.pnlCorreo.Visible = False
        '
        'TxtNumCheque
        '
        Me.TxtNumCheque.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TxtNumCheque.BaseColor = System.Drawing.SystemColors.Control
        Me.TxtNumCheque.BorderColor = System.Drawing.Color.DimGray
        Me.TxtNumCheque.BorderSize = 1
        Me.TxtNumCheque.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtNumCheque.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.TxtNumCheque.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.TxtNumCheque.FocusedForeColor = System.Drawing.Color.DimGray
        Me.TxtNumCheque.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNumCheque.Location = New System.Drawing.Point(20, 48)
        Me.TxtNumCheque.MaxLength = 50
        Me.TxtNumCheque.Name = "TxtNumCheque"
        Me.TxtNumCheque.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TxtNumCheque.Size = New System.Drawing.Size(227, 32)
        Me.TxtNumCheque.TabIndex = 161
        Me.TxtNumCheque.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Panel8.Controls.Add(Me.LblModulo)
        Me.Panel8.Controls.Add(Me.btnClose)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(58, 28)
        Me.Panel8.TabIndex = 160
        '
        'LblModulo
        '
        Me.LblModulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.LblModulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblModulo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModulo.ForeColor = System.Drawing.SystemColors.Control
        Me.LblModulo.Location = New System.Drawing.Point(0, 0)
        Me.LblModulo.Name = "LblModulo"
        Me.LblModulo.Size = New System.Drawing.Size(20, 28)
        Me.LblModulo.TabIndex = 62
        Me.LblModulo.Text = "Numero de cheque"
        Me.LblModulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.Location = New System.Drawing.Point(20, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(38, 28)
        Me.btnClose.TabIndex = 61
        Me.btnClose.TabStop = False
        '
        'BtnGuardar
        '
        Me.BtnGuardar.AnimationHoverSpeed = 0.07!
        Me.BtnGuardar.AnimationSpeed = 0.03!
        Me.BtnGuardar.BackColor = System.Drawing.SystemColors.Control
        Me.BtnGuardar.BaseColor = System.Drawing.SystemColors.Control
        Me.BtnGuardar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnGuardar.BorderSize = 1
        Me.BtnGuardar.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnGuardar.FocusedColor = System.Drawing.Color.Empty
        Me.BtnGuardar.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGuardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnGuardar.Image = Nothing
        Me.BtnGuardar.ImageSize = New System.Drawing.Size(20, 20)
        Me.BtnGuardar.Location = New System.Drawing.Point(265, 15)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.OnHoverBaseColor = System.Drawing.Color.Gainsboro
        Me.BtnGuardar.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnGuardar.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnGuardar.OnHoverImage = Nothing
        Me.BtnGuardar.OnPressedColor = System.Drawing.Color.Black
        Me.BtnGuardar.Size = New System.Drawing.Size(105, 32)
        Me.BtnGuardar.TabIndex = 304
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnGuardar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTC
        '
        Me.txtTC.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtTC.BaseColor = System.Drawing.SystemColors.Control
        Me.txtTC.BorderColor = System.Drawing.Color.DimGray
        Me.txtTC.BorderSize = 1
        Me.txtTC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTC.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtTC.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtTC.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtTC.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTC.Location = New System.Drawing.Point(222, 445)
        Me.txtTC.MaxLength = 50
        Me.txtTC.Name = "txtTC"
        Me.txtTC.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTC.Size = New System.Drawing.Size(155, 32)
        Me.txtTC.TabIndex = 297
        '
        'GunaLabel9
        '
        Me.GunaLabel9.AutoSize = True
        Me.GunaLabel9.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel9.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel9.Location = New System.Drawing.Point(229, 418)
        Me.GunaLabel9.Name = "GunaLabel9"
        Me.GunaLabel9.Size = New System.Drawing.Size(114, 20)
        Me.GunaLabel9.TabIndex = 296
        Me.GunaLabel9.Text = "Tipo de cambio"
        '
        'dropMoneda
        '
        Me.dropMoneda.BackColor = System.Drawing.SystemColors.Control
        Me.dropMoneda.DropDownHeight = 200
        Me.dropMoneda.DropDownWidth = 400
        Me.dropMoneda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropMoneda.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropMoneda.ForeColor = System.Drawing.Color.Black
        Me.dropMoneda.FormattingEnabled = True
        Me.dropMoneda.IntegralHeight = False
        Me.dropMoneda.Location = New System.Drawing.Point(22, 445)
        Me.dropMoneda.Name = "dropMoneda"
        Me.dropMoneda.Size = New System.Drawing.Size(182, 28)
        Me.dropMoneda.TabIndex = 295
        '
        'GunaLabel8
        '
        Me.GunaLabel8.AutoSize = True
        Me.GunaLabel8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel8.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel8.Location = New System.Drawing.Point(22, 418)
        Me.GunaLabel8.Name = "GunaLabel8"
        Me.GunaLabel8.Size = New System.Drawing.Size(64, 20)
        Me.GunaLabel8.TabIndex = 294
        Me.GunaLabel8.Text = "Moneda"
        '
        'dropInmueble
        '
        Me.dropInmueble.BackColor = System.Drawing.SystemColors.Control
        Me.dropInmueble.DropDownHeight = 200
        Me.dropInmueble.DropDownWidth = 900
        Me.dropInmueble.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropInmueble.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropInmueble.ForeColor = System.Drawing.Color.Black
        Me.dropInmueble.FormattingEnabled = True
        Me.dropInmueble.IntegralHeight = False
        Me.dropInmueble.Location = New System.Drawing.Point(22, 380)
        Me.dropInmueble.Name = "dropInmueble"
        Me.dropInmueble.Size = New System.Drawing.Size(355, 28)
        Me.dropInmueble.TabIndex = 293
        '
        'GunaLabel7
        '
        Me.GunaLabel7.AutoSize = True
        Me.GunaLabel7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel7.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel7.Location = New System.Drawing.Point(22, 353)
        Me.GunaLabel7.Name = "GunaLabel7"
        Me.GunaLabel7.Size = New System.Drawing.Size(71, 20)
        Me.GunaLabel7.TabIndex = 292
        Me.GunaLabel7.Text = "Inmueble"
        '
        'dropMetodoPago
        '
        Me.dropMetodoPago.BackColor = System.Drawing.SystemColors.Control
        Me.dropMetodoPago.DropDownHeight = 200
        Me.dropMetodoPago.DropDownWidth = 400
        Me.dropMetodoPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropMetodoPago.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropMetodoPago.ForeColor = System.Drawing.Color.Black
        Me.dropMetodoPago.FormattingEnabled = True
        Me.dropMetodoPago.IntegralHeight = False
        Me.dropMetodoPago.Location = New System.Drawing.Point(22, 315)
        Me.dropMetodoPago.Name = "dropMetodoPago"
        Me.dropMetodoPago.Size = New System.Drawing.Size(355, 28)
        Me.dropMetodoPago.TabIndex = 291
        '
        'GunaLabel6
        '
        Me.GunaLabel6.AutoSize = True
        Me.GunaLabel6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel6.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel6.Location = New System.Drawing.Point(22, 288)
        Me.GunaLabel6.Name = "GunaLabel6"
        Me.GunaLabel6.Size = New System.Drawing.Size(120, 20)
        Me.GunaLabel6.TabIndex = 290
        Me.GunaLabel6.Text = "Metodo de Pago"
        '
        'dropFormapago
        '
        Me.dropFormapago.BackColor = System.Drawing.SystemColors.Control
        Me.dropFormapago.DropDownHeight = 200
        Me.dropFormapago.DropDownWidth = 400
        Me.dropFormapago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropFormapago.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropFormapago.ForeColor = System.Drawing.Color.Black
        Me.dropFormapago.FormattingEnabled = True
        Me.dropFormapago.IntegralHeight = False
        Me.dropFormapago.Location = New System.Drawing.Point(22, 253)
        Me.dropFormapago.Name = "dropFormapago"
        Me.dropFormapago.Size = New System.Drawing.Size(355, 28)
        Me.dropFormapago.TabIndex = 289
        '
        'GunaLabel4
        '
        Me.GunaLabel4.AutoSize = True
        Me.GunaLabel4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel4.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel4.Location = New System.Drawing.Point(22, 226)
        Me.GunaLabel4.Name = "GunaLabel4"
        Me.GunaLabel4.Size = New System.Drawing.Size(109, 20)
        Me.GunaLabel4.TabIndex = 288
        Me.GunaLabel4.Text = "Forma de Pago"
        '
        'dropUSOCFDI
        '
        Me.dropUSOCFDI.BackColor = System.Drawing.SystemColors.Control
        Me.dropUSOCFDI.DropDownHeight = 200
        Me.dropUSOCFDI.DropDownWidth = 400
        Me.dropUSOCFDI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropUSOCFDI.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropUSOCFDI.ForeColor = System.Drawing.Color.Black
        Me.dropUSOCFDI.FormattingEnabled = True
        Me.dropUSOCFDI.IntegralHeight = False
        Me.dropUSOCFDI.Location = New System.Drawing.Point(22, 191)
        Me.dropUSOCFDI.Name = "dropUSOCFDI"
        Me.dropUSOCFDI.Size = New System.Drawing.Size(355, 28)
        Me.dropUSOCFDI.TabIndex = 287
        '
        'GunaLabel5
        '
        Me.GunaLabel5.AutoSize = True
        Me.GunaLabel5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel5.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel5.Location = New System.Drawing.Point(22, 164)
        Me.GunaLabel5.Name = "GunaLabel5"
        Me.GunaLabel5.Size = New System.Drawing.Size(69, 20)
        Me.GunaLabel5.TabIndex = 286
        Me.GunaLabel5.Text = "Uso CFDI"
        '
        'dropCondicion
        '
        Me.dropCondicion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.dropCondicion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.dropCondicion.BackColor = System.Drawing.SystemColors.Control
        Me.dropCondicion.DropDownHeight = 200
        Me.dropCondicion.DropDownWidth = 400
        Me.dropCondicion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropCondicion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropCondicion.ForeColor = System.Drawing.Color.Black
        Me.dropCondicion.FormattingEnabled = True
        Me.dropCondicion.IntegralHeight = False
        Me.dropCondicion.Items.AddRange(New Object() {"Contado", "Credito"})
        Me.dropCondicion.Location = New System.Drawing.Point(172, 116)
        Me.dropCondicion.Name = "dropCondicion"
        Me.dropCondicion.Size = New System.Drawing.Size(205, 28)
        Me.dropCondicion.TabIndex = 284
        '
        'GunaLabel3
        '
        Me.GunaLabel3.AutoSize = True
        Me.GunaLabel3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel3.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel3.Location = New System.Drawing.Point(172, 83)
        Me.GunaLabel3.Name = "GunaLabel3"
        Me.GunaLabel3.Size = New System.Drawing.Size(76, 20)
        Me.GunaLabel3.TabIndex = 283
        Me.GunaLabel3.Text = "Condición"
        '
        'GunaLabel1
        '
        Me.GunaLabel1.AutoSize = True
        Me.GunaLabel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel1.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel1.Location = New System.Drawing.Point(22, 83)
        Me.GunaLabel1.Name = "GunaLabel1"
        Me.GunaLabel1.Size = New System.Drawing.Size(47, 20)
        Me.GunaLabel1.TabIndex = 282
        Me.GunaLabel1.Text = "Fecha"
        '
        'dateFecha
        '
        Me.dateFecha.BaseColor = System.Drawing.SystemColors.Control
        Me.dateFecha.BorderColor = System.Drawing.Color.Black
        Me.dateFecha.BorderSize = 1
        Me.dateFecha.CustomFormat = Nothing
        Me.dateFecha.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dateFecha.FocusedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.dateFecha.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dateFecha.ForeColor = System.Drawing.Color.Black
        Me.dateFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateFecha.Location = New System.Drawing.Point(22, 116)
        Me.dateFecha.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.dateFecha.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dateFecha.Name = "dateFecha"
        Me.dateFecha.OnHoverBaseColor = System.Drawing.SystemColors.Control
        Me.dateFecha.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.dateFecha.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.dateFecha.OnPressedColor = System.Drawing.Color.Black
        Me.dateFecha.Size = New System.Drawing.Size(136, 28)
        Me.dateFecha.TabIndex = 281
        Me.dateFecha.Text = "06/02/2024"
        Me.dateFecha.Value = New Date(2024, 2, 6, 10, 42, 17, 103)
        '
        'GunaLabel2
        '
        Me.GunaLabel2.AutoSize = True
        Me.GunaLabel2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel2.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel2.Location = New System.Drawing.Point(22, 18)
        Me.GunaLabel2.Name = "GunaLabel2"
        Me.GunaLabel2.Size = New System.Drawing.Size(55, 20)
        Me.GunaLabel2.TabIndex = 277
        Me.GunaLabel2.Text = "Cliente"
        '
        'dropClientes
        '
        Me.dropClientes.BackColor = System.Drawing.SystemColors.Control
        Me.dropClientes.DropDownHeight = 200
        Me.dropClientes.DropDownWidth = 400
        Me.dropClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropClientes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropClientes.ForeColor = System.Drawing.Color.Black
        Me.dropClientes.FormattingEnabled = True
        Me.dropClientes.IntegralHeight = False
        Me.dropClientes.Location = New System.Drawing.Point(22, 45)
        Me.dropClientes.Name = "dropClientes"
        Me.dropClientes.Size = New System.Drawing.Size(355, 28)
        Me.dropClientes.TabIndex = 275
        '
        'fFolio
        '
        Me.fFolio.HeaderText = "Folio"
        Me.fFolio.Name = "fFolio"
        Me.fFolio.ReadOnly = True
        Me.fFolio.Width = 80
        '
        'UUIDRelacionado
        '
        Me.UUIDRelacionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.UUIDRelacionado.HeaderText = "UUID Relacionado"
        Me.UUIDRelacionado.Name = "UUIDRelacionado"
        Me.UUIDRelacionado.ReadOnly = True
        Me.UUIDRelacionado.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.UUIDRelacionado.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.gridFacturas)
        Me.Panel4.Controls.Add(Me.Panel2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(399, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(820, 783)
        Me.Panel4.TabIndex = 1
        '
        'gridFacturas
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.gridFacturas.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.gridFacturas.BackgroundColor = System.Drawing.SystemColors.Control
        Me.gridFacturas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridFacturas.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedVertical
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridFacturas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.gridFacturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridFacturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.clCodigoFiscal, Me.clUnidad, Me.clCantidad, Me.clDescripcion, Me.clPrecio, Me.clImporte, Me.clClaveUnidad})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridFacturas.DefaultCellStyle = DataGridViewCellStyle3
        Me.gridFacturas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridFacturas.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridFacturas.EnableHeadersVisualStyles = False
        Me.gridFacturas.Location = New System.Drawing.Point(0, 0)
        Me.gridFacturas.Name = "gridFacturas"
        Me.gridFacturas.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridFacturas.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gridFacturas.RowHeadersWidth = 55
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        Me.gridFacturas.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.gridFacturas.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
        Me.gridFacturas.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridFacturas.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.gridFacturas.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.DimGray
        Me.gridFacturas.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.gridFacturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridFacturas.Size = New System.Drawing.Size(820, 664)
        Me.gridFacturas.TabIndex = 7
        '
        'Column1
        '
        Me.Column1.HeaderText = ""
        Me.Column1.MinimumWidth = 2
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 2
        '
        'clCodigoFiscal
        '
        Me.clCodigoFiscal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clCodigoFiscal.HeaderText = "Codigo Fiscal"
        Me.clCodigoFiscal.Name = "clCodigoFiscal"
        Me.clCodigoFiscal.Width = 111
        '
        'clUnidad
        '
        Me.clUnidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clUnidad.HeaderText = "Unidad"
        Me.clUnidad.Name = "clUnidad"
        Me.clUnidad.Width = 75
        '
        'clCantidad
        '
        Me.clCantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clCantidad.HeaderText = "Cantidad"
        Me.clCantidad.Name = "clCantidad"
        Me.clCantidad.Width = 85
        '
        'clDescripcion
        '
        Me.clDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clDescripcion.HeaderText = "Descripcion"
        Me.clDescripcion.Name = "clDescripcion"
        Me.clDescripcion.Width = 101
        '
        'clPrecio
        '
        Me.clPrecio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clPrecio.HeaderText = "Precio"
        Me.clPrecio.Name = "clPrecio"
        Me.clPrecio.Width = 69
        '
        'clImporte
        '
        Me.clImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clImporte.HeaderText = "Importe"
        Me.clImporte.Name = "clImporte"
        Me.clImporte.Width = 79
        '
        'clClaveUnidad
        '
        Me.clClaveUnidad.HeaderText = "ClaveUnidad"
        Me.clClaveUnidad.Name = "clClaveUnidad"
        Me.clClaveUnidad.ReadOnly = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Lbl_RENTA)
        Me.Panel2.Controls.Add(Me.GunaLabel16)
        Me.Panel2.Controls.Add(Me.Lbl_SUBTOTAL)
        Me.Panel2.Controls.Add(Me.GunaLabel17)
        Me.Panel2.Controls.Add(Me.Lbl_IVA)
        Me.Panel2.Controls.Add(Me.GunaLabel18)
        Me.Panel2.Controls.Add(Me.GunaLabel19)
        Me.Panel2.Controls.Add(Me.GunaLabel20)
        Me.Panel2.Controls.Add(Me.GunaLabel21)
        Me.Panel2.Controls.Add(Me.Lbl_RETISR)
        Me.Panel2.Controls.Add(Me.GunaLabel11)
        Me.Panel2.Controls.Add(Me.Lbl_TOTAL)
        Me.Panel2.Controls.Add(Me.GunaLabel10)
        Me.Panel2.Controls.Add(Me.Lbl_RETIVA)
        Me.Panel2.Controls.Add(Me.GunaLabel12)
        Me.Panel2.Controls.Add(Me.GunaLabel13)
        Me.Panel2.Controls.Add(Me.GunaLabel14)
        Me.Panel2.Controls.Add(Me.GunaLabel15)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 664)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(820, 119)
        Me.Panel2.TabIndex = 297
        '
        'Lbl_RENTA
        '
        Me.Lbl_RENTA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_RENTA.BaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_RENTA.BorderColor = System.Drawing.SystemColors.Control
        Me.Lbl_RENTA.BorderSize = 0
        Me.Lbl_RENTA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Lbl_RENTA.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_RENTA.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Lbl_RENTA.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_RENTA.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_RENTA.Location = New System.Drawing.Point(490, 10)
        Me.Lbl_RENTA.Name = "Lbl_RENTA"
        Me.Lbl_RENTA.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Lbl_RENTA.ReadOnly = True
        Me.Lbl_RENTA.Size = New System.Drawing.Size(88, 32)
        Me.Lbl_RENTA.TabIndex = 298
        Me.Lbl_RENTA.Text = "0.00"
        Me.Lbl_RENTA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GunaLabel16
        '
        Me.GunaLabel16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel16.AutoSize = True
        Me.GunaLabel16.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel16.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel16.Location = New System.Drawing.Point(375, 84)
        Me.GunaLabel16.Name = "GunaLabel16"
        Me.GunaLabel16.Size = New System.Drawing.Size(69, 21)
        Me.GunaLabel16.TabIndex = 304
        Me.GunaLabel16.Text = "SubTotal"
        Me.GunaLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_SUBTOTAL
        '
        Me.Lbl_SUBTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_SUBTOTAL.BaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_SUBTOTAL.BorderColor = System.Drawing.SystemColors.Control
        Me.Lbl_SUBTOTAL.BorderSize = 0
        Me.Lbl_SUBTOTAL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Lbl_SUBTOTAL.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_SUBTOTAL.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Lbl_SUBTOTAL.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_SUBTOTAL.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_SUBTOTAL.Location = New System.Drawing.Point(490, 78)
        Me.Lbl_SUBTOTAL.Name = "Lbl_SUBTOTAL"
        Me.Lbl_SUBTOTAL.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Lbl_SUBTOTAL.ReadOnly = True
        Me.Lbl_SUBTOTAL.Size = New System.Drawing.Size(88, 32)
        Me.Lbl_SUBTOTAL.TabIndex = 296
        Me.Lbl_SUBTOTAL.Text = "0.00"
        Me.Lbl_SUBTOTAL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GunaLabel17
        '
        Me.GunaLabel17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel17.AutoSize = True
        Me.GunaLabel17.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel17.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel17.Location = New System.Drawing.Point(414, 50)
        Me.GunaLabel17.Name = "GunaLabel17"
        Me.GunaLabel17.Size = New System.Drawing.Size(30, 21)
        Me.GunaLabel17.TabIndex = 303
        Me.GunaLabel17.Text = "Iva"
        Me.GunaLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_IVA
        '
        Me.Lbl_IVA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_IVA.BaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_IVA.BorderColor = System.Drawing.SystemColors.Control
        Me.Lbl_IVA.BorderSize = 0
        Me.Lbl_IVA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Lbl_IVA.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_IVA.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Lbl_IVA.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_IVA.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IVA.Location = New System.Drawing.Point(490, 44)
        Me.Lbl_IVA.Name = "Lbl_IVA"
        Me.Lbl_IVA.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Lbl_IVA.ReadOnly = True
        Me.Lbl_IVA.Size = New System.Drawing.Size(88, 32)
        Me.Lbl_IVA.TabIndex = 297
        Me.Lbl_IVA.Text = "0.00"
        Me.Lbl_IVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GunaLabel18
        '
        Me.GunaLabel18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel18.AutoSize = True
        Me.GunaLabel18.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel18.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel18.Location = New System.Drawing.Point(394, 16)
        Me.GunaLabel18.Name = "GunaLabel18"
        Me.GunaLabel18.Size = New System.Drawing.Size(50, 21)
        Me.GunaLabel18.TabIndex = 302
        Me.GunaLabel18.Text = "Renta"
        Me.GunaLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GunaLabel19
        '
        Me.GunaLabel19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel19.AutoSize = True
        Me.GunaLabel19.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel19.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel19.Location = New System.Drawing.Point(459, 84)
        Me.GunaLabel19.Name = "GunaLabel19"
        Me.GunaLabel19.Size = New System.Drawing.Size(19, 21)
        Me.GunaLabel19.TabIndex = 299
        Me.GunaLabel19.Text = "$"
        '
        'GunaLabel20
        '
        Me.GunaLabel20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel20.AutoSize = True
        Me.GunaLabel20.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel20.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel20.Location = New System.Drawing.Point(459, 50)
        Me.GunaLabel20.Name = "GunaLabel20"
        Me.GunaLabel20.Size = New System.Drawing.Size(19, 21)
        Me.GunaLabel20.TabIndex = 301
        Me.GunaLabel20.Text = "$"
        '
        'GunaLabel21
        '
        Me.GunaLabel21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel21.AutoSize = True
        Me.GunaLabel21.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel21.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel21.Location = New System.Drawing.Point(459, 16)
        Me.GunaLabel21.Name = "GunaLabel21"
        Me.GunaLabel21.Size = New System.Drawing.Size(19, 21)
        Me.GunaLabel21.TabIndex = 300
        Me.GunaLabel21.Text = "$"
        '
        'Lbl_RETISR
        '
        Me.Lbl_RETISR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_RETISR.BaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_RETISR.BorderColor = System.Drawing.SystemColors.Control
        Me.Lbl_RETISR.BorderSize = 0
        Me.Lbl_RETISR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Lbl_RETISR.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_RETISR.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Lbl_RETISR.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_RETISR.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_RETISR.Location = New System.Drawing.Point(713, 10)
        Me.Lbl_RETISR.Name = "Lbl_RETISR"
        Me.Lbl_RETISR.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Lbl_RETISR.ReadOnly = True
        Me.Lbl_RETISR.Size = New System.Drawing.Size(88, 32)
        Me.Lbl_RETISR.TabIndex = 289
        Me.Lbl_RETISR.Text = "0.00"
        Me.Lbl_RETISR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GunaLabel11
        '
        Me.GunaLabel11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel11.AutoSize = True
        Me.GunaLabel11.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel11.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel11.Location = New System.Drawing.Point(635, 84)
        Me.GunaLabel11.Name = "GunaLabel11"
        Me.GunaLabel11.Size = New System.Drawing.Size(42, 21)
        Me.GunaLabel11.TabIndex = 295
        Me.GunaLabel11.Text = "Total"
        Me.GunaLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_TOTAL
        '
        Me.Lbl_TOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_TOTAL.BaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_TOTAL.BorderColor = System.Drawing.SystemColors.Control
        Me.Lbl_TOTAL.BorderSize = 0
        Me.Lbl_TOTAL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Lbl_TOTAL.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_TOTAL.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Lbl_TOTAL.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_TOTAL.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TOTAL.Location = New System.Drawing.Point(713, 78)
        Me.Lbl_TOTAL.Name = "Lbl_TOTAL"
        Me.Lbl_TOTAL.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Lbl_TOTAL.ReadOnly = True
        Me.Lbl_TOTAL.Size = New System.Drawing.Size(88, 32)
        Me.Lbl_TOTAL.TabIndex = 287
        Me.Lbl_TOTAL.Text = "0.00"
        Me.Lbl_TOTAL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GunaLabel10
        '
        Me.GunaLabel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel10.AutoSize = True
        Me.GunaLabel10.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel10.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel10.Location = New System.Drawing.Point(617, 50)
        Me.GunaLabel10.Name = "GunaLabel10"
        Me.GunaLabel10.Size = New System.Drawing.Size(60, 21)
        Me.GunaLabel10.TabIndex = 294
        Me.GunaLabel10.Text = "Ret IVA"
        Me.GunaLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_RETIVA
        '
        Me.Lbl_RETIVA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_RETIVA.BaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_RETIVA.BorderColor = System.Drawing.SystemColors.Control
        Me.Lbl_RETIVA.BorderSize = 0
        Me.Lbl_RETIVA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Lbl_RETIVA.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.Lbl_RETIVA.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Lbl_RETIVA.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_RETIVA.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_RETIVA.Location = New System.Drawing.Point(713, 44)
        Me.Lbl_RETIVA.Name = "Lbl_RETIVA"
        Me.Lbl_RETIVA.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Lbl_RETIVA.ReadOnly = True
        Me.Lbl_RETIVA.Size = New System.Drawing.Size(88, 32)
        Me.Lbl_RETIVA.TabIndex = 288
        Me.Lbl_RETIVA.Text = "0.00"
        Me.Lbl_RETIVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GunaLabel12
        '
        Me.GunaLabel12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel12.AutoSize = True
        Me.GunaLabel12.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel12.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel12.Location = New System.Drawing.Point(617, 16)
        Me.GunaLabel12.Name = "GunaLabel12"
        Me.GunaLabel12.Size = New System.Drawing.Size(60, 21)
        Me.GunaLabel12.TabIndex = 293
        Me.GunaLabel12.Text = "Ret ISR"
        Me.GunaLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GunaLabel13
        '
        Me.GunaLabel13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel13.AutoSize = True
        Me.GunaLabel13.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel13.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel13.Location = New System.Drawing.Point(682, 84)
        Me.GunaLabel13.Name = "GunaLabel13"
        Me.GunaLabel13.Size = New System.Drawing.Size(19, 21)
        Me.GunaLabel13.TabIndex = 290
        Me.GunaLabel13.Text = "$"
        '
        'GunaLabel14
        '
        Me.GunaLabel14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel14.AutoSize = True
        Me.GunaLabel14.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel14.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel14.Location = New System.Drawing.Point(682, 50)
        Me.GunaLabel14.Name = "GunaLabel14"
        Me.GunaLabel14.Size = New System.Drawing.Size(19, 21)
        Me.GunaLabel14.TabIndex = 292
        Me.GunaLabel14.Text = "$"
        '
        'GunaLabel15
        '
        Me.GunaLabel15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GunaLabel15.AutoSize = True
        Me.GunaLabel15.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel15.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel15.Location = New System.Drawing.Point(682, 16)
        Me.GunaLabel15.Name = "GunaLabel15"
        Me.GunaLabel15.Size = New System.Drawing.Size(19, 21)
        Me.GunaLabel15.TabIndex = 291
        Me.GunaLabel15.Text = "$"
        '
        'gunaGroupBox1
        '
        Me.gunaGroupBox1.AutoScroll = True
        Me.gunaGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.gunaGroupBox1.BaseColor = System.Drawing.SystemColors.Control
        Me.gunaGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.gunaGroupBox1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gunaGroupBox1.ForeColor = System.Drawing.SystemColors.Control
        Me.gunaGroupBox1.LineColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(42, Byte), Integer))
        Me.gunaGroupBox1.LineTop = 35
        Me.gunaGroupBox1.Location = New System.Drawing.Point(22, 487)
        Me.gunaGroupBox1.Name = "gunaGroupBox1"
        Me.gunaGroupBox1.Radius = 1
        Me.gunaGroupBox1.Size = New System.Drawing.Size(355, 42)
        Me.gunaGroupBox1.TabIndex = 304
        Me.gunaGroupBox1.Text = "Relación con facturas canceladas"
        Me.gunaGroupBox1.TextLocation = New System.Drawing.Point(10, 8)
        Me.gunaGroupBox1.TextRenderingHint = Guna.UI.WinForms.DrawingTextRenderingHint.AntiAlias
        '
        'dropSerie
        '
        Me.dropSerie.BackColor = System.Drawing.SystemColors.Control
        Me.dropSerie.DropDownHeight = 200
        Me.dropSerie.DropDownWidth = 400
        Me.dropSerie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropSerie.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropSerie.ForeColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.dropSerie.FormattingEnabled = True
        Me.dropSerie.IntegralHeight = False
        Me.dropSerie.Location = New System.Drawing.Point(22, 570)
        Me.dropSerie.Name = "dropSerie"
        Me.dropSerie.Size = New System.Drawing.Size(168, 28)
        Me.dropSerie.TabIndex = 332
        '
        'GunaLabel22
        '
        Me.GunaLabel22.AutoSize = True
        Me.GunaLabel22.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel22.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel22.Location = New System.Drawing.Point(207, 537)
        Me.GunaLabel22.Name = "GunaLabel22"
        Me.GunaLabel22.Size = New System.Drawing.Size(42, 20)
        Me.GunaLabel22.TabIndex = 331
        Me.GunaLabel22.Text = "Folio"
        '
        'txtFolioCancelado
        '
        Me.txtFolioCancelado.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtFolioCancelado.BaseColor = System.Drawing.SystemColors.Control
        Me.txtFolioCancelado.BorderColor = System.Drawing.Color.DimGray
        Me.txtFolioCancelado.BorderSize = 1
        Me.txtFolioCancelado.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolioCancelado.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtFolioCancelado.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtFolioCancelado.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtFolioCancelado.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolioCancelado.Location = New System.Drawing.Point(207, 568)
        Me.txtFolioCancelado.MaxLength = 50
        Me.txtFolioCancelado.Name = "txtFolioCancelado"
        Me.txtFolioCancelado.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFolioCancelado.Size = New System.Drawing.Size(168, 32)
        Me.txtFolioCancelado.TabIndex = 330
        '
        'GunaLabel23
        '
        Me.GunaLabel23.AutoSize = True
        Me.GunaLabel23.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel23.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel23.Location = New System.Drawing.Point(22, 540)
        Me.GunaLabel23.Name = "GunaLabel23"
        Me.GunaLabel23.Size = New System.Drawing.Size(42, 20)
        Me.GunaLabel23.TabIndex = 329
        Me.GunaLabel23.Text = "Serie"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.gridUUID)
        Me.Panel1.Location = New System.Drawing.Point(22, 620)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(355, 191)
        Me.Panel1.TabIndex = 333
        '
        'gridUUID
        '
        Me.gridUUID.AllowUserToAddRows = False
        Me.gridUUID.AllowUserToDeleteRows = False
        Me.gridUUID.AllowUserToResizeColumns = False
        Me.gridUUID.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(82, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        Me.gridUUID.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.gridUUID.BackgroundColor = System.Drawing.SystemColors.Control
        Me.gridUUID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridUUID.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedVertical
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(42, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(82, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridUUID.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.gridUUID.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridUUID.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cFolio, Me.cUUID})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(82, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridUUID.DefaultCellStyle = DataGridViewCellStyle8
        Me.gridUUID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridUUID.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridUUID.EnableHeadersVisualStyles = False
        Me.gridUUID.GridColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.gridUUID.Location = New System.Drawing.Point(0, 0)
        Me.gridUUID.MultiSelect = False
        Me.gridUUID.Name = "gridUUID"
        Me.gridUUID.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(82, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridUUID.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.gridUUID.RowHeadersWidth = 55
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(82, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.White
        Me.gridUUID.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.gridUUID.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
        Me.gridUUID.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridUUID.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.gridUUID.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.gridUUID.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.gridUUID.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridUUID.Size = New System.Drawing.Size(353, 189)
        Me.gridUUID.TabIndex = 20
        '
        'cFolio
        '
        Me.cFolio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cFolio.HeaderText = "Folio"
        Me.cFolio.Name = "cFolio"
        Me.cFolio.ReadOnly = True
        Me.cFolio.Width = 61
        '
        'cUUID
        '
        Me.cUUID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cUUID.HeaderText = "UUID Relacionado"
        Me.cUUID.Name = "cUUID"
        Me.cUUID.ReadOnly = True
        '
        'FormFacturacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1219, 783)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.pFacturacion)
        Me.Name = "FormFacturacion"
        Me.Text = "FormFacturacion"
        Me.pFacturacion.ResumeLayout(False)
        Me.pFacturacion.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.pnlCorreo.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.gridFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.gridUUID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pFacturacion As Panel
    Friend WithEvents txtTC As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel9 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dropMoneda As ComboBox
    Friend WithEvents GunaLabel8 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dropInmueble As ComboBox
    Friend WithEvents GunaLabel7 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dropMetodoPago As ComboBox
    Friend WithEvents GunaLabel6 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dropFormapago As ComboBox
    Friend WithEvents GunaLabel4 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dropUSOCFDI As ComboBox
    Friend WithEvents GunaLabel5 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel3 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dateFecha As Guna.UI.WinForms.GunaDateTimePicker
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dropClientes As ComboBox
    Friend WithEvents fFolio As DataGridViewTextBoxColumn
    Friend WithEvents UUIDRelacionado As DataGridViewTextBoxColumn
    Friend WithEvents Panel3 As Panel
    Friend WithEvents BtnGuardar As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel4 As Panel
    Friend WithEvents gridFacturas As DataGridView
    Friend WithEvents dropCondicion As ComboBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Lbl_RENTA As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel16 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Lbl_SUBTOTAL As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel17 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Lbl_IVA As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel18 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel19 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel20 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel21 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Lbl_RETISR As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel11 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Lbl_TOTAL As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel10 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Lbl_RETIVA As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel12 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel13 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel14 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel15 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents pnlCorreo As Panel
    Friend WithEvents TxtNumCheque As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents LblModulo As Label
    Friend WithEvents btnClose As PictureBox
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents clCodigoFiscal As DataGridViewTextBoxColumn
    Friend WithEvents clUnidad As DataGridViewTextBoxColumn
    Friend WithEvents clCantidad As DataGridViewTextBoxColumn
    Friend WithEvents clDescripcion As DataGridViewTextBoxColumn
    Friend WithEvents clPrecio As DataGridViewTextBoxColumn
    Friend WithEvents clImporte As DataGridViewTextBoxColumn
    Friend WithEvents clClaveUnidad As DataGridViewTextBoxColumn
    Private WithEvents Panel1 As Panel
    Friend WithEvents gridUUID As DataGridView
    Private WithEvents cFolio As DataGridViewTextBoxColumn
    Private WithEvents cUUID As DataGridViewTextBoxColumn
    Friend WithEvents dropSerie As ComboBox
    Friend WithEvents GunaLabel22 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtFolioCancelado As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel23 As Guna.UI.WinForms.GunaLabel
    Private WithEvents gunaGroupBox1 As Guna.UI.WinForms.GunaGroupBox
End Class
