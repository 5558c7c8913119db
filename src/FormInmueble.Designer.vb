<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInmueble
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormInmueble))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlTitulo = New System.Windows.Forms.Panel()
        Me.lblTitulo = New Guna.UI.WinForms.GunaLabel()
        Me.btnClose = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GunaLabel5 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.txtClave = New Guna.UI.WinForms.GunaTextBox()
        Me.txtDomicilio = New Guna.UI.WinForms.GunaTextBox()
        Me.gridInmuebles = New System.Windows.Forms.DataGridView()
        Me.clId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clClave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clDomicilio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnGuardar = New Guna.UI.WinForms.GunaButton()
        Me.BtnEditar = New Guna.UI.WinForms.GunaButton()
        Me.BtnNuevo = New Guna.UI.WinForms.GunaButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.pnlTitulo.SuspendLayout()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.gridInmuebles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitulo
        '
        Me.pnlTitulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.pnlTitulo.Controls.Add(Me.lblTitulo)
        Me.pnlTitulo.Controls.Add(Me.btnClose)
        Me.pnlTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitulo.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitulo.Name = "pnlTitulo"
        Me.pnlTitulo.Size = New System.Drawing.Size(841, 37)
        Me.pnlTitulo.TabIndex = 303
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.Control
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(811, 37)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Agreglar inmuebles"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.Location = New System.Drawing.Point(811, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 37)
        Me.btnClose.TabIndex = 5
        Me.btnClose.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GunaLabel5)
        Me.Panel1.Controls.Add(Me.GunaLabel1)
        Me.Panel1.Controls.Add(Me.txtClave)
        Me.Panel1.Controls.Add(Me.txtDomicilio)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(841, 89)
        Me.Panel1.TabIndex = 304
        '
        'GunaLabel5
        '
        Me.GunaLabel5.AutoSize = True
        Me.GunaLabel5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel5.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel5.Location = New System.Drawing.Point(181, 12)
        Me.GunaLabel5.Name = "GunaLabel5"
        Me.GunaLabel5.Size = New System.Drawing.Size(74, 20)
        Me.GunaLabel5.TabIndex = 305
        Me.GunaLabel5.Text = "Domicilio"
        '
        'GunaLabel1
        '
        Me.GunaLabel1.AutoSize = True
        Me.GunaLabel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel1.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel1.Location = New System.Drawing.Point(15, 12)
        Me.GunaLabel1.Name = "GunaLabel1"
        Me.GunaLabel1.Size = New System.Drawing.Size(105, 20)
        Me.GunaLabel1.TabIndex = 306
        Me.GunaLabel1.Text = "Clave catastral"
        '
        'txtClave
        '
        Me.txtClave.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtClave.BaseColor = System.Drawing.SystemColors.Control
        Me.txtClave.BorderColor = System.Drawing.Color.DimGray
        Me.txtClave.BorderSize = 1
        Me.txtClave.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClave.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtClave.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtClave.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtClave.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClave.Location = New System.Drawing.Point(15, 38)
        Me.txtClave.MaxLength = 50
        Me.txtClave.Name = "txtClave"
        Me.txtClave.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtClave.Size = New System.Drawing.Size(155, 32)
        Me.txtClave.TabIndex = 302
        '
        'txtDomicilio
        '
        Me.txtDomicilio.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtDomicilio.BaseColor = System.Drawing.SystemColors.Control
        Me.txtDomicilio.BorderColor = System.Drawing.Color.DimGray
        Me.txtDomicilio.BorderSize = 1
        Me.txtDomicilio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDomicilio.FocusedBaseColor = System.Drawing.SystemColors.Control
        Me.txtDomicilio.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.txtDomicilio.FocusedForeColor = System.Drawing.Color.DimGray
        Me.txtDomicilio.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDomicilio.Location = New System.Drawing.Point(185, 38)
        Me.txtDomicilio.Name = "txtDomicilio"
        Me.txtDomicilio.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDomicilio.Size = New System.Drawing.Size(644, 32)
        Me.txtDomicilio.TabIndex = 301
        '
        'gridInmuebles
        '
        Me.gridInmuebles.AllowUserToAddRows = False
        Me.gridInmuebles.AllowUserToDeleteRows = False
        Me.gridInmuebles.AllowUserToOrderColumns = True
        Me.gridInmuebles.AllowUserToResizeColumns = False
        Me.gridInmuebles.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.gridInmuebles.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.gridInmuebles.BackgroundColor = System.Drawing.SystemColors.Control
        Me.gridInmuebles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridInmuebles.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedVertical
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridInmuebles.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.gridInmuebles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridInmuebles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clId, Me.clClave, Me.clDomicilio})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridInmuebles.DefaultCellStyle = DataGridViewCellStyle3
        Me.gridInmuebles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridInmuebles.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridInmuebles.EnableHeadersVisualStyles = False
        Me.gridInmuebles.Location = New System.Drawing.Point(0, 0)
        Me.gridInmuebles.Name = "gridInmuebles"
        Me.gridInmuebles.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridInmuebles.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gridInmuebles.RowHeadersWidth = 55
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        Me.gridInmuebles.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.gridInmuebles.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
        Me.gridInmuebles.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridInmuebles.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.gridInmuebles.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.DimGray
        Me.gridInmuebles.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.gridInmuebles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridInmuebles.Size = New System.Drawing.Size(841, 453)
        Me.gridInmuebles.TabIndex = 307
        '
        'clId
        '
        Me.clId.HeaderText = "Id"
        Me.clId.Name = "clId"
        Me.clId.ReadOnly = True
        Me.clId.Visible = False
        '
        'clClave
        '
        Me.clClave.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clClave.HeaderText = "Clave catastral"
        Me.clClave.Name = "clClave"
        Me.clClave.ReadOnly = True
        Me.clClave.Width = 117
        '
        'clDomicilio
        '
        Me.clDomicilio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clDomicilio.HeaderText = "Domicilio"
        Me.clDomicilio.Name = "clDomicilio"
        Me.clDomicilio.ReadOnly = True
        Me.clDomicilio.Width = 87
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.gridInmuebles)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 89)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(841, 453)
        Me.Panel2.TabIndex = 308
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
        Me.BtnGuardar.Location = New System.Drawing.Point(733, 11)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.OnHoverBaseColor = System.Drawing.Color.Gainsboro
        Me.BtnGuardar.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnGuardar.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnGuardar.OnHoverImage = Nothing
        Me.BtnGuardar.OnPressedColor = System.Drawing.Color.Black
        Me.BtnGuardar.Size = New System.Drawing.Size(96, 32)
        Me.BtnGuardar.TabIndex = 338
        Me.BtnGuardar.Text = "Agregar"
        Me.BtnGuardar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.BtnEditar.Location = New System.Drawing.Point(631, 11)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.OnHoverBaseColor = System.Drawing.Color.Gainsboro
        Me.BtnEditar.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnEditar.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnEditar.OnHoverImage = Nothing
        Me.BtnEditar.OnPressedColor = System.Drawing.Color.Black
        Me.BtnEditar.Size = New System.Drawing.Size(96, 32)
        Me.BtnEditar.TabIndex = 339
        Me.BtnEditar.Text = "Editar"
        Me.BtnEditar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.BtnNuevo.Location = New System.Drawing.Point(529, 11)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.OnHoverBaseColor = System.Drawing.Color.Gainsboro
        Me.BtnNuevo.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnNuevo.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnNuevo.OnHoverImage = Nothing
        Me.BtnNuevo.OnPressedColor = System.Drawing.Color.Black
        Me.BtnNuevo.Size = New System.Drawing.Size(96, 32)
        Me.BtnNuevo.TabIndex = 340
        Me.BtnNuevo.Text = "Nuevo"
        Me.BtnNuevo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.BtnNuevo)
        Me.Panel3.Controls.Add(Me.BtnEditar)
        Me.Panel3.Controls.Add(Me.BtnGuardar)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 542)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(841, 54)
        Me.Panel3.TabIndex = 309
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Panel2)
        Me.Panel4.Controls.Add(Me.Panel1)
        Me.Panel4.Controls.Add(Me.Panel3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 37)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(841, 596)
        Me.Panel4.TabIndex = 310
        '
        'FormInmueble
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(841, 633)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.pnlTitulo)
        Me.Name = "FormInmueble"
        Me.Text = "FormInmueble"
        Me.pnlTitulo.ResumeLayout(False)
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gridInmuebles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTitulo As Panel
    Friend WithEvents lblTitulo As Guna.UI.WinForms.GunaLabel
    Friend WithEvents btnClose As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtDomicilio As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents txtClave As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents GunaLabel5 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents gridInmuebles As DataGridView
    Friend WithEvents clId As DataGridViewTextBoxColumn
    Friend WithEvents clClave As DataGridViewTextBoxColumn
    Friend WithEvents clDomicilio As DataGridViewTextBoxColumn
    Friend WithEvents Panel2 As Panel
    Friend WithEvents BtnGuardar As Guna.UI.WinForms.GunaButton
    Friend WithEvents BtnEditar As Guna.UI.WinForms.GunaButton
    Friend WithEvents BtnNuevo As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
End Class
