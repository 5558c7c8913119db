<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormClientes
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gridCatalogo = New System.Windows.Forms.DataGridView()
        Me.TabClientes = New MaterialSkin.Controls.MaterialTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.pCliente = New System.Windows.Forms.Panel()
        Me.GunaLabel9 = New Guna.UI.WinForms.GunaLabel()
        Me.BtnNuevo = New Guna.UI.WinForms.GunaButton()
        Me.BtnEditar = New Guna.UI.WinForms.GunaButton()
        Me.BtnGuardar = New Guna.UI.WinForms.GunaButton()
        Me.dropCodigoPostal = New System.Windows.Forms.ComboBox()
        Me.dropRegimenFiscal = New System.Windows.Forms.ComboBox()
        Me.GunaLabel18 = New Guna.UI.WinForms.GunaLabel()
        Me.dropMetodoPago = New System.Windows.Forms.ComboBox()
        Me.GunaLabel17 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel14 = New Guna.UI.WinForms.GunaLabel()
        Me.txtBanco = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel15 = New Guna.UI.WinForms.GunaLabel()
        Me.txtCuenta = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel16 = New Guna.UI.WinForms.GunaLabel()
        Me.txtTelefono = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel13 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel12 = New Guna.UI.WinForms.GunaLabel()
        Me.txtColonia = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel11 = New Guna.UI.WinForms.GunaLabel()
        Me.txtMunicipio = New Guna.UI.WinForms.GunaTextBox()
        Me.dropEstado = New System.Windows.Forms.ComboBox()
        Me.GunaLabel10 = New Guna.UI.WinForms.GunaLabel()
        Me.txtPais = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel8 = New Guna.UI.WinForms.GunaLabel()
        Me.txtCiudad = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel7 = New Guna.UI.WinForms.GunaLabel()
        Me.txtNumExt = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel6 = New Guna.UI.WinForms.GunaLabel()
        Me.txtNumInt = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel4 = New Guna.UI.WinForms.GunaLabel()
        Me.txtDireccion = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel3 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.txtRegimenCapital = New Guna.UI.WinForms.GunaTextBox()
        Me.txtRazon = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.txtCliente = New Guna.UI.WinForms.GunaTextBox()
        Me.GunaLabel5 = New Guna.UI.WinForms.GunaLabel()
        Me.txtRFC = New Guna.UI.WinForms.GunaTextBox()
        Me.MaterialTabSelector1 = New MaterialSkin.Controls.MaterialTabSelector()
        Me.clIdCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clRFC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clDireccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clCiudad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clCodigoPostal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.gridCatalogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabClientes.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.pCliente.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridCatalogo
        '
        Me.gridCatalogo.AllowUserToAddRows = False
        Me.gridCatalogo.AllowUserToDeleteRows = False
        Me.gridCatalogo.AllowUserToOrderColumns = True
        Me.gridCatalogo.AllowUserToResizeColumns = False
        Me.gridCatalogo.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.White
        Me.gridCatalogo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.gridCatalogo.BackgroundColor = System.Drawing.SystemColors.Control
        Me.gridCatalogo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridCatalogo.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedVertical
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridCatalogo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.gridCatalogo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridCatalogo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clIdCliente, Me.clCodigo, Me.clRFC, Me.clCliente, Me.clDireccion, Me.clCiudad, Me.clCodigoPostal})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridCatalogo.DefaultCellStyle = DataGridViewCellStyle12
        Me.gridCatalogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCatalogo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridCatalogo.EnableHeadersVisualStyles = False
        Me.gridCatalogo.Location = New System.Drawing.Point(3, 3)
        Me.gridCatalogo.Name = "gridCatalogo"
        Me.gridCatalogo.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridCatalogo.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.gridCatalogo.RowHeadersWidth = 55
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        Me.gridCatalogo.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.DimGray
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.gridCatalogo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridCatalogo.Size = New System.Drawing.Size(767, 540)
        Me.gridCatalogo.TabIndex = 306
        '
        'TabClientes
        '
        Me.TabClientes.Controls.Add(Me.TabPage1)
        Me.TabClientes.Controls.Add(Me.TabPage2)
        Me.TabClientes.Depth = 0
        Me.TabClientes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabClientes.Location = New System.Drawing.Point(5, 28)
        Me.TabClientes.MouseState = MaterialSkin.MouseState.HOVER
        Me.TabClientes.Name = "TabClientes"
        Me.TabClientes.SelectedIndex = 0
        Me.TabClientes.Size = New System.Drawing.Size(781, 572)
        Me.TabClientes.TabIndex = 307
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gridCatalogo)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(773, 546)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Catálogo de clientes"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.pCliente)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(773, 546)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Nuevo / Editar"
        '
        'pCliente
        '
        Me.pCliente.AutoScroll = True
        Me.pCliente.Controls.Add(Me.GunaLabel9)
        Me.pCliente.Controls.Add(Me.BtnNuevo)
        Me.pCliente.Controls.Add(Me.BtnEditar)
        Me.pCliente.Controls.Add(Me.BtnGuardar)
        Me.pCliente.Controls.Add(Me.dropCodigoPostal)
        Me.pCliente.Controls.Add(Me.dropRegimenFiscal)
        Me.pCliente.Controls.Add(Me.GunaLabel18)
        Me.pCliente.Controls.Add(Me.dropMetodoPago)
        Me.pCliente.Controls.Add(Me.GunaLabel17)
        Me.pCliente.Controls.Add(Me.GunaLabel14)
        Me.pCliente.Controls.Add(Me.txtBanco)
        Me.pCliente.Controls.Add(Me.GunaLabel15)
        Me.pCliente.Controls.Add(Me.txtCuenta)
        Me.pCliente.Controls.Add(Me.GunaLabel16)
        Me.pCliente.Controls.Add(Me.txtTelefono)
        Me.pCliente.Controls.Add(Me.GunaLabel13)
        Me.pCliente.Controls.Add(Me.GunaLabel12)
        Me.pCliente.Controls.Add(Me.txtColonia)
        Me.pCliente.Controls.Add(Me.GunaLabel11)
        Me.pCliente.Controls.Add(Me.txtMunicipio)
        Me.pCliente.Controls.Add(Me.dropEstado)
        Me.pCliente.Controls.Add(Me.GunaLabel10)
        Me.pCliente.Controls.Add(Me.txtPais)
        Me.pCliente.Controls.Add(Me.GunaLabel8)
        Me.pCliente.Controls.Add(Me.txtCiudad)
        Me.pCliente.Controls.Add(Me.GunaLabel7)
        Me.pCliente.Controls.Add(Me.txtNumExt)
        Me.pCliente.Controls.Add(Me.GunaLabel6)
        Me.pCliente.Controls.Add(Me.txtNumInt)
        Me.pCliente.Controls.Add(Me.GunaLabel4)
        Me.pCliente.Controls.Add(Me.txtDireccion)
        Me.pCliente.Controls.Add(Me.GunaLabel3)
        Me.pCliente.Controls.Add(Me.GunaLabel2)
        Me.pCliente.Controls.Add(Me.txtRegimenCapital)
        Me.pCliente.Controls.Add(Me.txtRazon)
        Me.pCliente.Controls.Add(Me.GunaLabel1)
        Me.pCliente.Controls.Add(Me.txtCliente)
        Me.pCliente.Controls.Add(Me.GunaLabel5)
        Me.pCliente.Controls.Add(Me.txtRFC)
        Me.pCliente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pCliente.Location = New System.Drawing.Point(3, 3)
        Me.pCliente.Name = "pCliente"
        Me.pCliente.Size = New System.Drawing.Size(767, 540)
        Me.pCliente.TabIndex = 0
        '
        'GunaLabel9
        '
        Me.GunaLabel9.AutoSize = True
        Me.GunaLabel9.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel9.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel9.Location = New System.Drawing.Point(234, 210)
        Me.GunaLabel9.Name = "GunaLabel9"
        Me.GunaLabel9.Size = New System.Drawing.Size(54, 20)
        Me.GunaLabel9.TabIndex = 339
        Me.GunaLabel9.Text = "Estado"
        '
        'BtnNuevo
        '
        Me.BtnNuevo.AnimationHoverSpeed = 0.07!
        Me.BtnNuevo.AnimationSpeed = 0.03!
        Me.BtnNuevo.BackColor = System.Drawing.SystemColors.Control
        Me.BtnNuevo.BaseColor = System.Drawing.SystemColors.Control
        Me.BtnNuevo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnNuevo.BorderSize = 1
        Me.BtnNuevo.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnNuevo.FocusedColor = System.Drawing.Color.Empty
        Me.BtnNuevo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNuevo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnNuevo.Image = Nothing
        Me.BtnNuevo.ImageSize = New System.Drawing.Size(20, 20)
        Me.BtnNuevo.Location = New System.Drawing.Point(425, 496)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.OnHoverBaseColor = System.Drawing.Color.Gainsboro
        Me.BtnNuevo.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnNuevo.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnNuevo.OnHoverImage = Nothing
        Me.BtnNuevo.OnPressedColor = System.Drawing.Color.Black
        Me.BtnNuevo.Size = New System.Drawing.Size(105, 32)
        Me.BtnNuevo.TabIndex = 338
        Me.BtnNuevo.Text = "Nuevo"
        Me.BtnNuevo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnEditar
        '
        Me.BtnEditar.AnimationHoverSpeed = 0.07!
        Me.BtnEditar.AnimationSpeed = 0.03!
        Me.BtnEditar.BackColor = System.Drawing.SystemColors.Control
        Me.BtnEditar.BaseColor = System.Drawing.SystemColors.Control
        Me.BtnEditar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnEditar.BorderSize = 1
        Me.BtnEditar.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnEditar.FocusedColor = System.Drawing.Color.Empty
        Me.BtnEditar.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEditar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnEditar.Image = Nothing
        Me.BtnEditar.ImageSize = New System.Drawing.Size(20, 20)
        Me.BtnEditar.Location = New System.Drawing.Point(536, 496)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.OnHoverBaseColor = System.Drawing.Color.Gainsboro
        Me.BtnEditar.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnEditar.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnEditar.OnHoverImage = Nothing
        Me.BtnEditar.OnPressedColor = System.Drawing.Color.Black
        Me.BtnEditar.Size = New System.Drawing.Size(105, 32)
        Me.BtnEditar.TabIndex = 337
        Me.BtnEditar.Text = "Editar"
        Me.BtnEditar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.BtnGuardar.Location = New System.Drawing.Point(647, 496)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.OnHoverBaseColor = System.Drawing.Color.Gainsboro
        Me.BtnGuardar.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnGuardar.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnGuardar.OnHoverImage = Nothing
        Me.BtnGuardar.OnPressedColor = System.Drawing.Color.Black
        Me.BtnGuardar.Size = New System.Drawing.Size(105, 32)
        Me.BtnGuardar.TabIndex = 336
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnGuardar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dropCodigoPostal
        '
        Me.dropCodigoPostal.BackColor = System.Drawing.SystemColors.Control
        Me.dropCodigoPostal.DropDownHeight = 200
        Me.dropCodigoPostal.DropDownWidth = 400
        Me.dropCodigoPostal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropCodigoPostal.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropCodigoPostal.ForeColor = System.Drawing.Color.Black
        Me.dropCodigoPostal.FormattingEnabled = True
        Me.dropCodigoPostal.IntegralHeight = False
        Me.dropCodigoPostal.Location = New System.Drawing.Point(603, 308)
        Me.dropCodigoPostal.Name = "dropCodigoPostal"
        Me.dropCodigoPostal.Size = New System.Drawing.Size(149, 28)
        Me.dropCodigoPostal.TabIndex = 335
        '
        'dropRegimenFiscal
        '
        Me.dropRegimenFiscal.BackColor = System.Drawing.SystemColors.Control
        Me.dropRegimenFiscal.DropDownHeight = 200
        Me.dropRegimenFiscal.DropDownWidth = 400
        Me.dropRegimenFiscal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropRegimenFiscal.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropRegimenFiscal.ForeColor = System.Drawing.Color.Black
        Me.dropRegimenFiscal.FormattingEnabled = True
        Me.dropRegimenFiscal.IntegralHeight = False
        Me.dropRegimenFiscal.Location = New System.Drawing.Point(327, 447)
        Me.dropRegimenFiscal.Name = "dropRegimenFiscal"
        Me.dropRegimenFiscal.Size = New System.Drawing.Size(425, 28)
        Me.dropRegimenFiscal.TabIndex = 334
        '
        'GunaLabel18
        '
        Me.GunaLabel18.AutoSize = True
        Me.GunaLabel18.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel18.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel18.Location = New System.Drawing.Point(327, 418)
        Me.GunaLabel18.Name = "GunaLabel18"
        Me.GunaLabel18.Size = New System.Drawing.Size(106, 20)
        Me.GunaLabel18.TabIndex = 333
        Me.GunaLabel18.Text = "Regimen fiscal"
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
        Me.dropMetodoPago.Location = New System.Drawing.Point(18, 447)
        Me.dropMetodoPago.Name = "dropMetodoPago"
        Me.dropMetodoPago.Size = New System.Drawing.Size(286, 28)
        Me.dropMetodoPago.TabIndex = 332
        '
        'GunaLabel17
        '
        Me.GunaLabel17.AutoSize = True
        Me.GunaLabel17.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel17.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel17.Location = New System.Drawing.Point(18, 418)
        Me.GunaLabel17.Name = "GunaLabel17"
        Me.GunaLabel17.Size = New System.Drawing.Size(101, 20)
        Me.GunaLabel17.TabIndex = 331
        Me.GunaLabel17.Text = "Metodo pago"
        '
        'GunaLabel14
        '
        Me.GunaLabel14.AutoSize = True
        Me.GunaLabel14.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel14.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel14.Location = New System.Drawing.Point(539, 342)
        Me.GunaLabel14.Name = "GunaLabel14"
        Me.GunaLabel14.Size = New System.Drawing.Size(50, 20)
        Me.GunaLabel14.TabIndex = 330
        Me.GunaLabel14.Text = "Banco"
        '
        'txtBanco
        '
        Me.txtBanco.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtBanco.BaseColor = System.Drawing.SystemColors.Control
        Me.txtBanco.BorderColor = System.Drawing.Color.DimGray
        Me.txtBanco.BorderSize = 1
        Me.txtBanco.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBanco.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtBanco.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtBanco.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtBanco.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBanco.Location = New System.Drawing.Point(539, 369)
        Me.txtBanco.MaxLength = 50
        Me.txtBanco.Name = "txtBanco"
        Me.txtBanco.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBanco.Size = New System.Drawing.Size(213, 32)
        Me.txtBanco.TabIndex = 329
        '
        'GunaLabel15
        '
        Me.GunaLabel15.AutoSize = True
        Me.GunaLabel15.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel15.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel15.Location = New System.Drawing.Point(252, 342)
        Me.GunaLabel15.Name = "GunaLabel15"
        Me.GunaLabel15.Size = New System.Drawing.Size(116, 20)
        Me.GunaLabel15.TabIndex = 328
        Me.GunaLabel15.Text = "Cuenta bancaria"
        '
        'txtCuenta
        '
        Me.txtCuenta.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtCuenta.BaseColor = System.Drawing.SystemColors.Control
        Me.txtCuenta.BorderColor = System.Drawing.Color.DimGray
        Me.txtCuenta.BorderSize = 1
        Me.txtCuenta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCuenta.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtCuenta.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtCuenta.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtCuenta.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCuenta.Location = New System.Drawing.Point(252, 369)
        Me.txtCuenta.MaxLength = 50
        Me.txtCuenta.Name = "txtCuenta"
        Me.txtCuenta.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCuenta.Size = New System.Drawing.Size(271, 32)
        Me.txtCuenta.TabIndex = 327
        '
        'GunaLabel16
        '
        Me.GunaLabel16.AutoSize = True
        Me.GunaLabel16.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel16.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel16.Location = New System.Drawing.Point(18, 342)
        Me.GunaLabel16.Name = "GunaLabel16"
        Me.GunaLabel16.Size = New System.Drawing.Size(67, 20)
        Me.GunaLabel16.TabIndex = 326
        Me.GunaLabel16.Text = "Telefono"
        '
        'txtTelefono
        '
        Me.txtTelefono.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtTelefono.BaseColor = System.Drawing.SystemColors.Control
        Me.txtTelefono.BorderColor = System.Drawing.Color.DimGray
        Me.txtTelefono.BorderSize = 1
        Me.txtTelefono.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTelefono.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtTelefono.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtTelefono.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtTelefono.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefono.Location = New System.Drawing.Point(18, 369)
        Me.txtTelefono.MaxLength = 50
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTelefono.Size = New System.Drawing.Size(213, 32)
        Me.txtTelefono.TabIndex = 325
        '
        'GunaLabel13
        '
        Me.GunaLabel13.AutoSize = True
        Me.GunaLabel13.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel13.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel13.Location = New System.Drawing.Point(599, 281)
        Me.GunaLabel13.Name = "GunaLabel13"
        Me.GunaLabel13.Size = New System.Drawing.Size(101, 20)
        Me.GunaLabel13.TabIndex = 324
        Me.GunaLabel13.Text = "Código Postal"
        '
        'GunaLabel12
        '
        Me.GunaLabel12.AutoSize = True
        Me.GunaLabel12.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel12.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel12.Location = New System.Drawing.Point(309, 277)
        Me.GunaLabel12.Name = "GunaLabel12"
        Me.GunaLabel12.Size = New System.Drawing.Size(60, 20)
        Me.GunaLabel12.TabIndex = 322
        Me.GunaLabel12.Text = "Colonia"
        '
        'txtColonia
        '
        Me.txtColonia.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtColonia.BaseColor = System.Drawing.SystemColors.Control
        Me.txtColonia.BorderColor = System.Drawing.Color.DimGray
        Me.txtColonia.BorderSize = 1
        Me.txtColonia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtColonia.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtColonia.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtColonia.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtColonia.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColonia.Location = New System.Drawing.Point(309, 304)
        Me.txtColonia.MaxLength = 50
        Me.txtColonia.Name = "txtColonia"
        Me.txtColonia.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtColonia.Size = New System.Drawing.Size(271, 32)
        Me.txtColonia.TabIndex = 321
        '
        'GunaLabel11
        '
        Me.GunaLabel11.AutoSize = True
        Me.GunaLabel11.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel11.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel11.Location = New System.Drawing.Point(18, 277)
        Me.GunaLabel11.Name = "GunaLabel11"
        Me.GunaLabel11.Size = New System.Drawing.Size(75, 20)
        Me.GunaLabel11.TabIndex = 320
        Me.GunaLabel11.Text = "Municipio"
        '
        'txtMunicipio
        '
        Me.txtMunicipio.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtMunicipio.BaseColor = System.Drawing.SystemColors.Control
        Me.txtMunicipio.BorderColor = System.Drawing.Color.DimGray
        Me.txtMunicipio.BorderSize = 1
        Me.txtMunicipio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMunicipio.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtMunicipio.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtMunicipio.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtMunicipio.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMunicipio.Location = New System.Drawing.Point(18, 304)
        Me.txtMunicipio.MaxLength = 50
        Me.txtMunicipio.Name = "txtMunicipio"
        Me.txtMunicipio.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMunicipio.Size = New System.Drawing.Size(272, 32)
        Me.txtMunicipio.TabIndex = 319
        '
        'dropEstado
        '
        Me.dropEstado.BackColor = System.Drawing.SystemColors.Control
        Me.dropEstado.DropDownHeight = 200
        Me.dropEstado.DropDownWidth = 400
        Me.dropEstado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropEstado.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropEstado.ForeColor = System.Drawing.Color.Black
        Me.dropEstado.FormattingEnabled = True
        Me.dropEstado.IntegralHeight = False
        Me.dropEstado.Location = New System.Drawing.Point(237, 239)
        Me.dropEstado.Name = "dropEstado"
        Me.dropEstado.Size = New System.Drawing.Size(286, 28)
        Me.dropEstado.TabIndex = 318
        '
        'GunaLabel10
        '
        Me.GunaLabel10.AutoSize = True
        Me.GunaLabel10.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel10.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel10.Location = New System.Drawing.Point(539, 210)
        Me.GunaLabel10.Name = "GunaLabel10"
        Me.GunaLabel10.Size = New System.Drawing.Size(34, 20)
        Me.GunaLabel10.TabIndex = 317
        Me.GunaLabel10.Text = "País"
        '
        'txtPais
        '
        Me.txtPais.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtPais.BaseColor = System.Drawing.SystemColors.Control
        Me.txtPais.BorderColor = System.Drawing.Color.DimGray
        Me.txtPais.BorderSize = 1
        Me.txtPais.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPais.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtPais.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtPais.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtPais.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPais.Location = New System.Drawing.Point(539, 237)
        Me.txtPais.MaxLength = 50
        Me.txtPais.Name = "txtPais"
        Me.txtPais.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPais.Size = New System.Drawing.Size(213, 32)
        Me.txtPais.TabIndex = 316
        '
        'GunaLabel8
        '
        Me.GunaLabel8.AutoSize = True
        Me.GunaLabel8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel8.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel8.Location = New System.Drawing.Point(18, 210)
        Me.GunaLabel8.Name = "GunaLabel8"
        Me.GunaLabel8.Size = New System.Drawing.Size(56, 20)
        Me.GunaLabel8.TabIndex = 313
        Me.GunaLabel8.Text = "Ciudad"
        '
        'txtCiudad
        '
        Me.txtCiudad.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtCiudad.BaseColor = System.Drawing.SystemColors.Control
        Me.txtCiudad.BorderColor = System.Drawing.Color.DimGray
        Me.txtCiudad.BorderSize = 1
        Me.txtCiudad.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCiudad.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtCiudad.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtCiudad.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtCiudad.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCiudad.Location = New System.Drawing.Point(18, 237)
        Me.txtCiudad.MaxLength = 50
        Me.txtCiudad.Name = "txtCiudad"
        Me.txtCiudad.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCiudad.Size = New System.Drawing.Size(213, 32)
        Me.txtCiudad.TabIndex = 312
        '
        'GunaLabel7
        '
        Me.GunaLabel7.AutoSize = True
        Me.GunaLabel7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel7.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel7.Location = New System.Drawing.Point(488, 143)
        Me.GunaLabel7.Name = "GunaLabel7"
        Me.GunaLabel7.Size = New System.Drawing.Size(65, 20)
        Me.GunaLabel7.TabIndex = 311
        Me.GunaLabel7.Text = "Num Ext"
        '
        'txtNumExt
        '
        Me.txtNumExt.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtNumExt.BaseColor = System.Drawing.SystemColors.Control
        Me.txtNumExt.BorderColor = System.Drawing.Color.DimGray
        Me.txtNumExt.BorderSize = 1
        Me.txtNumExt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumExt.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtNumExt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtNumExt.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtNumExt.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumExt.Location = New System.Drawing.Point(492, 170)
        Me.txtNumExt.MaxLength = 50
        Me.txtNumExt.Name = "txtNumExt"
        Me.txtNumExt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtNumExt.Size = New System.Drawing.Size(121, 32)
        Me.txtNumExt.TabIndex = 310
        '
        'GunaLabel6
        '
        Me.GunaLabel6.AutoSize = True
        Me.GunaLabel6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel6.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel6.Location = New System.Drawing.Point(627, 143)
        Me.GunaLabel6.Name = "GunaLabel6"
        Me.GunaLabel6.Size = New System.Drawing.Size(62, 20)
        Me.GunaLabel6.TabIndex = 309
        Me.GunaLabel6.Text = "Num Int"
        '
        'txtNumInt
        '
        Me.txtNumInt.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtNumInt.BaseColor = System.Drawing.SystemColors.Control
        Me.txtNumInt.BorderColor = System.Drawing.Color.DimGray
        Me.txtNumInt.BorderSize = 1
        Me.txtNumInt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumInt.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtNumInt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtNumInt.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtNumInt.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumInt.Location = New System.Drawing.Point(631, 170)
        Me.txtNumInt.MaxLength = 50
        Me.txtNumInt.Name = "txtNumInt"
        Me.txtNumInt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtNumInt.Size = New System.Drawing.Size(121, 32)
        Me.txtNumInt.TabIndex = 308
        '
        'GunaLabel4
        '
        Me.GunaLabel4.AutoSize = True
        Me.GunaLabel4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel4.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel4.Location = New System.Drawing.Point(18, 143)
        Me.GunaLabel4.Name = "GunaLabel4"
        Me.GunaLabel4.Size = New System.Drawing.Size(72, 20)
        Me.GunaLabel4.TabIndex = 307
        Me.GunaLabel4.Text = "Dirección"
        '
        'txtDireccion
        '
        Me.txtDireccion.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtDireccion.BaseColor = System.Drawing.SystemColors.Control
        Me.txtDireccion.BorderColor = System.Drawing.Color.DimGray
        Me.txtDireccion.BorderSize = 1
        Me.txtDireccion.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDireccion.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtDireccion.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtDireccion.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtDireccion.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDireccion.Location = New System.Drawing.Point(18, 170)
        Me.txtDireccion.MaxLength = 50
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDireccion.Size = New System.Drawing.Size(455, 32)
        Me.txtDireccion.TabIndex = 306
        '
        'GunaLabel3
        '
        Me.GunaLabel3.AutoSize = True
        Me.GunaLabel3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel3.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel3.Location = New System.Drawing.Point(198, 75)
        Me.GunaLabel3.Name = "GunaLabel3"
        Me.GunaLabel3.Size = New System.Drawing.Size(92, 20)
        Me.GunaLabel3.TabIndex = 305
        Me.GunaLabel3.Text = "Razon social"
        '
        'GunaLabel2
        '
        Me.GunaLabel2.AutoSize = True
        Me.GunaLabel2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel2.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel2.Location = New System.Drawing.Point(14, 75)
        Me.GunaLabel2.Name = "GunaLabel2"
        Me.GunaLabel2.Size = New System.Drawing.Size(117, 20)
        Me.GunaLabel2.TabIndex = 304
        Me.GunaLabel2.Text = "Regimen capital"
        '
        'txtRegimenCapital
        '
        Me.txtRegimenCapital.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtRegimenCapital.BaseColor = System.Drawing.SystemColors.Control
        Me.txtRegimenCapital.BorderColor = System.Drawing.Color.DimGray
        Me.txtRegimenCapital.BorderSize = 1
        Me.txtRegimenCapital.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRegimenCapital.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtRegimenCapital.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtRegimenCapital.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtRegimenCapital.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegimenCapital.Location = New System.Drawing.Point(18, 102)
        Me.txtRegimenCapital.MaxLength = 50
        Me.txtRegimenCapital.Name = "txtRegimenCapital"
        Me.txtRegimenCapital.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRegimenCapital.Size = New System.Drawing.Size(155, 32)
        Me.txtRegimenCapital.TabIndex = 303
        '
        'txtRazon
        '
        Me.txtRazon.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtRazon.BaseColor = System.Drawing.SystemColors.Control
        Me.txtRazon.BorderColor = System.Drawing.Color.DimGray
        Me.txtRazon.BorderSize = 1
        Me.txtRazon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRazon.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtRazon.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtRazon.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtRazon.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRazon.Location = New System.Drawing.Point(198, 102)
        Me.txtRazon.MaxLength = 50
        Me.txtRazon.Name = "txtRazon"
        Me.txtRazon.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRazon.Size = New System.Drawing.Size(554, 32)
        Me.txtRazon.TabIndex = 302
        '
        'GunaLabel1
        '
        Me.GunaLabel1.AutoSize = True
        Me.GunaLabel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel1.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel1.Location = New System.Drawing.Point(198, 10)
        Me.GunaLabel1.Name = "GunaLabel1"
        Me.GunaLabel1.Size = New System.Drawing.Size(55, 20)
        Me.GunaLabel1.TabIndex = 301
        Me.GunaLabel1.Text = "Cliente"
        '
        'txtCliente
        '
        Me.txtCliente.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtCliente.BaseColor = System.Drawing.SystemColors.Control
        Me.txtCliente.BorderColor = System.Drawing.Color.DimGray
        Me.txtCliente.BorderSize = 1
        Me.txtCliente.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCliente.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtCliente.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtCliente.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtCliente.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCliente.Location = New System.Drawing.Point(198, 37)
        Me.txtCliente.MaxLength = 50
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCliente.Size = New System.Drawing.Size(554, 32)
        Me.txtCliente.TabIndex = 300
        '
        'GunaLabel5
        '
        Me.GunaLabel5.AutoSize = True
        Me.GunaLabel5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel5.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel5.Location = New System.Drawing.Point(14, 10)
        Me.GunaLabel5.Name = "GunaLabel5"
        Me.GunaLabel5.Size = New System.Drawing.Size(34, 20)
        Me.GunaLabel5.TabIndex = 299
        Me.GunaLabel5.Text = "RFC"
        '
        'txtRFC
        '
        Me.txtRFC.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtRFC.BaseColor = System.Drawing.SystemColors.Control
        Me.txtRFC.BorderColor = System.Drawing.Color.DimGray
        Me.txtRFC.BorderSize = 1
        Me.txtRFC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRFC.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtRFC.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtRFC.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtRFC.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRFC.Location = New System.Drawing.Point(18, 37)
        Me.txtRFC.MaxLength = 50
        Me.txtRFC.Name = "txtRFC"
        Me.txtRFC.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRFC.Size = New System.Drawing.Size(155, 32)
        Me.txtRFC.TabIndex = 298
        '
        'MaterialTabSelector1
        '
        Me.MaterialTabSelector1.BaseTabControl = Me.TabClientes
        Me.MaterialTabSelector1.Depth = 0
        Me.MaterialTabSelector1.Dock = System.Windows.Forms.DockStyle.Top
        Me.MaterialTabSelector1.Location = New System.Drawing.Point(5, 5)
        Me.MaterialTabSelector1.MouseState = MaterialSkin.MouseState.HOVER
        Me.MaterialTabSelector1.Name = "MaterialTabSelector1"
        Me.MaterialTabSelector1.Size = New System.Drawing.Size(781, 23)
        Me.MaterialTabSelector1.TabIndex = 308
        Me.MaterialTabSelector1.Text = "MaterialTabSelector1"
        '
        'clIdCliente
        '
        Me.clIdCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clIdCliente.HeaderText = "Id"
        Me.clIdCliente.Name = "clIdCliente"
        Me.clIdCliente.ReadOnly = True
        Me.clIdCliente.Width = 44
        '
        'clCodigo
        '
        Me.clCodigo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clCodigo.HeaderText = "Código"
        Me.clCodigo.Name = "clCodigo"
        Me.clCodigo.ReadOnly = True
        Me.clCodigo.Width = 76
        '
        'clRFC
        '
        Me.clRFC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clRFC.HeaderText = "RFC"
        Me.clRFC.Name = "clRFC"
        Me.clRFC.ReadOnly = True
        Me.clRFC.Width = 55
        '
        'clCliente
        '
        Me.clCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clCliente.HeaderText = "Cliente"
        Me.clCliente.Name = "clCliente"
        Me.clCliente.ReadOnly = True
        Me.clCliente.Width = 72
        '
        'clDireccion
        '
        Me.clDireccion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clDireccion.HeaderText = "Dirección"
        Me.clDireccion.Name = "clDireccion"
        Me.clDireccion.ReadOnly = True
        Me.clDireccion.Width = 87
        '
        'clCiudad
        '
        Me.clCiudad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clCiudad.HeaderText = "Ciudad"
        Me.clCiudad.Name = "clCiudad"
        Me.clCiudad.ReadOnly = True
        Me.clCiudad.Width = 74
        '
        'clCodigoPostal
        '
        Me.clCodigoPostal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clCodigoPostal.HeaderText = "Código postal"
        Me.clCodigoPostal.Name = "clCodigoPostal"
        Me.clCodigoPostal.ReadOnly = True
        Me.clCodigoPostal.Width = 116
        '
        'FormClientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(791, 605)
        Me.Controls.Add(Me.TabClientes)
        Me.Controls.Add(Me.MaterialTabSelector1)
        Me.KeyPreview = True
        Me.Name = "FormClientes"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Text = "FormClientes"
        CType(Me.gridCatalogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabClientes.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.pCliente.ResumeLayout(False)
        Me.pCliente.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gridCatalogo As DataGridView
    Friend WithEvents TabClientes As MaterialSkin.Controls.MaterialTabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents MaterialTabSelector1 As MaterialSkin.Controls.MaterialTabSelector
    Friend WithEvents pCliente As Panel
    Friend WithEvents txtRFC As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel10 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtPais As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel8 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtCiudad As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel7 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtNumExt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel6 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtNumInt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel4 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtDireccion As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel3 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtRegimenCapital As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents txtRazon As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtCliente As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel5 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dropEstado As ComboBox
    Friend WithEvents dropRegimenFiscal As ComboBox
    Friend WithEvents GunaLabel18 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dropMetodoPago As ComboBox
    Friend WithEvents GunaLabel17 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel14 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtBanco As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel15 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtCuenta As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel16 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtTelefono As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel13 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel12 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtColonia As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel11 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents txtMunicipio As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents dropCodigoPostal As ComboBox
    Friend WithEvents BtnNuevo As Guna.UI.WinForms.GunaButton
    Friend WithEvents BtnEditar As Guna.UI.WinForms.GunaButton
    Friend WithEvents BtnGuardar As Guna.UI.WinForms.GunaButton
    Friend WithEvents GunaLabel9 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents clIdCliente As DataGridViewTextBoxColumn
    Friend WithEvents clCodigo As DataGridViewTextBoxColumn
    Friend WithEvents clRFC As DataGridViewTextBoxColumn
    Friend WithEvents clCliente As DataGridViewTextBoxColumn
    Friend WithEvents clDireccion As DataGridViewTextBoxColumn
    Friend WithEvents clCiudad As DataGridViewTextBoxColumn
    Friend WithEvents clCodigoPostal As DataGridViewTextBoxColumn
End Class
