<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormReporteFacturas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormReporteFacturas))
        Me.dFechaI = New Guna.UI.WinForms.GunaDateTimePicker()
        Me.GunaLabel5 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.pnlTitulo = New System.Windows.Forms.Panel()
        Me.lblTitulo = New Guna.UI.WinForms.GunaLabel()
        Me.btnClose = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnImprimir = New Guna.UI.WinForms.GunaButton()
        Me.lblCliente = New Guna.UI.WinForms.GunaLabel()
        Me.rCliente = New Guna.UI.WinForms.GunaMediumRadioButton()
        Me.lblPeriodo = New Guna.UI.WinForms.GunaLabel()
        Me.rPeriodo = New Guna.UI.WinForms.GunaMediumRadioButton()
        Me.GunaLabel9 = New Guna.UI.WinForms.GunaLabel()
        Me.dropCliente = New System.Windows.Forms.ComboBox()
        Me.dFechaF = New Guna.UI.WinForms.GunaDateTimePicker()
        Me.pnlTitulo.SuspendLayout()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dFechaI
        '
        Me.dFechaI.BaseColor = System.Drawing.SystemColors.Control
        Me.dFechaI.BorderColor = System.Drawing.Color.Black
        Me.dFechaI.BorderSize = 1
        Me.dFechaI.CustomFormat = Nothing
        Me.dFechaI.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dFechaI.FocusedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.dFechaI.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dFechaI.ForeColor = System.Drawing.Color.Black
        Me.dFechaI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dFechaI.Location = New System.Drawing.Point(57, 23)
        Me.dFechaI.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.dFechaI.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dFechaI.Name = "dFechaI"
        Me.dFechaI.OnHoverBaseColor = System.Drawing.SystemColors.Control
        Me.dFechaI.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.dFechaI.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.dFechaI.OnPressedColor = System.Drawing.Color.Black
        Me.dFechaI.Size = New System.Drawing.Size(156, 28)
        Me.dFechaI.TabIndex = 282
        Me.dFechaI.Text = "06/02/2024"
        Me.dFechaI.Value = New Date(2024, 2, 6, 10, 42, 17, 103)
        '
        'GunaLabel5
        '
        Me.GunaLabel5.AutoSize = True
        Me.GunaLabel5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel5.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel5.Location = New System.Drawing.Point(19, 27)
        Me.GunaLabel5.Name = "GunaLabel5"
        Me.GunaLabel5.Size = New System.Drawing.Size(32, 20)
        Me.GunaLabel5.TabIndex = 300
        Me.GunaLabel5.Text = "Del"
        '
        'GunaLabel1
        '
        Me.GunaLabel1.AutoSize = True
        Me.GunaLabel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel1.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel1.Location = New System.Drawing.Point(219, 27)
        Me.GunaLabel1.Name = "GunaLabel1"
        Me.GunaLabel1.Size = New System.Drawing.Size(23, 20)
        Me.GunaLabel1.TabIndex = 301
        Me.GunaLabel1.Text = "Al"
        '
        'pnlTitulo
        '
        Me.pnlTitulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.pnlTitulo.Controls.Add(Me.lblTitulo)
        Me.pnlTitulo.Controls.Add(Me.btnClose)
        Me.pnlTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitulo.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitulo.Name = "pnlTitulo"
        Me.pnlTitulo.Size = New System.Drawing.Size(416, 37)
        Me.pnlTitulo.TabIndex = 302
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.Control
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(386, 37)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Reportes"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.Location = New System.Drawing.Point(386, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 37)
        Me.btnClose.TabIndex = 5
        Me.btnClose.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.BtnImprimir)
        Me.Panel1.Controls.Add(Me.lblCliente)
        Me.Panel1.Controls.Add(Me.rCliente)
        Me.Panel1.Controls.Add(Me.lblPeriodo)
        Me.Panel1.Controls.Add(Me.rPeriodo)
        Me.Panel1.Controls.Add(Me.GunaLabel9)
        Me.Panel1.Controls.Add(Me.dropCliente)
        Me.Panel1.Controls.Add(Me.dFechaF)
        Me.Panel1.Controls.Add(Me.dFechaI)
        Me.Panel1.Controls.Add(Me.GunaLabel1)
        Me.Panel1.Controls.Add(Me.GunaLabel5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(416, 277)
        Me.Panel1.TabIndex = 303
        '
        'BtnImprimir
        '
        Me.BtnImprimir.AnimationHoverSpeed = 0.07!
        Me.BtnImprimir.AnimationSpeed = 0.03!
        Me.BtnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.BtnImprimir.BaseColor = System.Drawing.SystemColors.Control
        Me.BtnImprimir.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnImprimir.BorderSize = 1
        Me.BtnImprimir.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnImprimir.FocusedColor = System.Drawing.Color.Empty
        Me.BtnImprimir.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImprimir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnImprimir.Image = Nothing
        Me.BtnImprimir.ImageSize = New System.Drawing.Size(20, 20)
        Me.BtnImprimir.Location = New System.Drawing.Point(278, 177)
        Me.BtnImprimir.Name = "BtnImprimir"
        Me.BtnImprimir.OnHoverBaseColor = System.Drawing.Color.Gainsboro
        Me.BtnImprimir.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnImprimir.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnImprimir.OnHoverImage = Nothing
        Me.BtnImprimir.OnPressedColor = System.Drawing.Color.Black
        Me.BtnImprimir.Size = New System.Drawing.Size(121, 32)
        Me.BtnImprimir.TabIndex = 346
        Me.BtnImprimir.Text = "Imprimir"
        Me.BtnImprimir.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCliente
        '
        Me.lblCliente.AutoSize = True
        Me.lblCliente.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.ForeColor = System.Drawing.Color.Black
        Me.lblCliente.Location = New System.Drawing.Point(262, 140)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(137, 20)
        Me.lblCliente.TabIndex = 345
        Me.lblCliente.Text = "Facturas por cliente"
        '
        'rCliente
        '
        Me.rCliente.BaseColor = System.Drawing.Color.White
        Me.rCliente.CheckedOffColor = System.Drawing.Color.Gray
        Me.rCliente.CheckedOnColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.rCliente.FillColor = System.Drawing.Color.White
        Me.rCliente.Location = New System.Drawing.Point(223, 140)
        Me.rCliente.Name = "rCliente"
        Me.rCliente.Size = New System.Drawing.Size(20, 20)
        Me.rCliente.TabIndex = 344
        '
        'lblPeriodo
        '
        Me.lblPeriodo.AutoSize = True
        Me.lblPeriodo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodo.ForeColor = System.Drawing.Color.Black
        Me.lblPeriodo.Location = New System.Drawing.Point(59, 140)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Size = New System.Drawing.Size(146, 20)
        Me.lblPeriodo.TabIndex = 343
        Me.lblPeriodo.Text = "Facturas por periodo"
        '
        'rPeriodo
        '
        Me.rPeriodo.BaseColor = System.Drawing.Color.White
        Me.rPeriodo.Checked = True
        Me.rPeriodo.CheckedOffColor = System.Drawing.Color.Gray
        Me.rPeriodo.CheckedOnColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.rPeriodo.FillColor = System.Drawing.Color.White
        Me.rPeriodo.Location = New System.Drawing.Point(20, 140)
        Me.rPeriodo.Name = "rPeriodo"
        Me.rPeriodo.Size = New System.Drawing.Size(20, 20)
        Me.rPeriodo.TabIndex = 342
        '
        'GunaLabel9
        '
        Me.GunaLabel9.AutoSize = True
        Me.GunaLabel9.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GunaLabel9.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel9.Location = New System.Drawing.Point(19, 67)
        Me.GunaLabel9.Name = "GunaLabel9"
        Me.GunaLabel9.Size = New System.Drawing.Size(55, 20)
        Me.GunaLabel9.TabIndex = 341
        Me.GunaLabel9.Text = "Cliente"
        '
        'dropCliente
        '
        Me.dropCliente.BackColor = System.Drawing.SystemColors.Control
        Me.dropCliente.DropDownHeight = 200
        Me.dropCliente.DropDownWidth = 400
        Me.dropCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dropCliente.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropCliente.ForeColor = System.Drawing.Color.Black
        Me.dropCliente.FormattingEnabled = True
        Me.dropCliente.IntegralHeight = False
        Me.dropCliente.Location = New System.Drawing.Point(23, 92)
        Me.dropCliente.Name = "dropCliente"
        Me.dropCliente.Size = New System.Drawing.Size(376, 28)
        Me.dropCliente.TabIndex = 340
        '
        'dFechaF
        '
        Me.dFechaF.BaseColor = System.Drawing.SystemColors.Control
        Me.dFechaF.BorderColor = System.Drawing.Color.Black
        Me.dFechaF.BorderSize = 1
        Me.dFechaF.CustomFormat = Nothing
        Me.dFechaF.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dFechaF.FocusedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.dFechaF.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dFechaF.ForeColor = System.Drawing.Color.Black
        Me.dFechaF.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dFechaF.Location = New System.Drawing.Point(248, 23)
        Me.dFechaF.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.dFechaF.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dFechaF.Name = "dFechaF"
        Me.dFechaF.OnHoverBaseColor = System.Drawing.SystemColors.Control
        Me.dFechaF.OnHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.dFechaF.OnHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.dFechaF.OnPressedColor = System.Drawing.Color.Black
        Me.dFechaF.Size = New System.Drawing.Size(151, 28)
        Me.dFechaF.TabIndex = 302
        Me.dFechaF.Text = "06/02/2024"
        Me.dFechaF.Value = New Date(2024, 2, 6, 10, 42, 17, 103)
        '
        'FormReporteFacturas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(416, 314)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FormReporteFacturas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormReporteFacturas"
        Me.pnlTitulo.ResumeLayout(False)
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dFechaI As Guna.UI.WinForms.GunaDateTimePicker
    Friend WithEvents GunaLabel5 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents pnlTitulo As Panel
    Friend WithEvents lblTitulo As Guna.UI.WinForms.GunaLabel
    Friend WithEvents btnClose As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents dFechaF As Guna.UI.WinForms.GunaDateTimePicker
    Friend WithEvents lblCliente As Guna.UI.WinForms.GunaLabel
    Friend WithEvents rCliente As Guna.UI.WinForms.GunaMediumRadioButton
    Friend WithEvents lblPeriodo As Guna.UI.WinForms.GunaLabel
    Friend WithEvents rPeriodo As Guna.UI.WinForms.GunaMediumRadioButton
    Friend WithEvents GunaLabel9 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents dropCliente As ComboBox
    Friend WithEvents BtnImprimir As Guna.UI.WinForms.GunaButton
End Class
