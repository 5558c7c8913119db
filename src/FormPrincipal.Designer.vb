<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormPrincipal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPrincipal))
        Me.pnlTitulo = New System.Windows.Forms.Panel()
        Me.lblTitulo = New Guna.UI.WinForms.GunaLabel()
        Me.bMinimize = New System.Windows.Forms.PictureBox()
        Me.pMax = New System.Windows.Forms.Panel()
        Me.btnRestaurar = New System.Windows.Forms.PictureBox()
        Me.btnMaximizar = New System.Windows.Forms.PictureBox()
        Me.btnClose = New System.Windows.Forms.PictureBox()
        Me.pMenu = New System.Windows.Forms.Panel()
        Me.lblUsuario = New Guna.UI.WinForms.GunaLabel()
        Me.BtnCerrarSesion = New Guna.UI.WinForms.GunaButton()
        Me.BtnReportes = New Guna.UI.WinForms.GunaButton()
        Me.BtnArchivo = New Guna.UI.WinForms.GunaButton()
        Me.pnlFormularios = New System.Windows.Forms.Panel()
        Me.SubMenuArrendamiento = New Guna.UI.WinForms.GunaContextMenuStrip()
        Me.FacturacionDetalladaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CatálogoDeFacturasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CatálogoDeClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InmueblesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.topPanel = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.CloseAllForms = New System.Windows.Forms.PictureBox()
        Me.LblModulo = New System.Windows.Forms.Label()
        Me.SubMenuReportes = New Guna.UI.WinForms.GunaContextMenuStrip()
        Me.ReporteDeFacturasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTitulo.SuspendLayout()
        CType(Me.bMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pMax.SuspendLayout()
        CType(Me.btnRestaurar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMaximizar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pMenu.SuspendLayout()
        Me.SubMenuArrendamiento.SuspendLayout()
        Me.topPanel.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.CloseAllForms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMenuReportes.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitulo
        '
        Me.pnlTitulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.pnlTitulo.Controls.Add(Me.lblTitulo)
        Me.pnlTitulo.Controls.Add(Me.bMinimize)
        Me.pnlTitulo.Controls.Add(Me.pMax)
        Me.pnlTitulo.Controls.Add(Me.btnClose)
        Me.pnlTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitulo.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitulo.Name = "pnlTitulo"
        Me.pnlTitulo.Size = New System.Drawing.Size(800, 37)
        Me.pnlTitulo.TabIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.Control
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(710, 37)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Arrendamiento"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bMinimize
        '
        Me.bMinimize.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.bMinimize.BackgroundImage = CType(resources.GetObject("bMinimize.BackgroundImage"), System.Drawing.Image)
        Me.bMinimize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bMinimize.Dock = System.Windows.Forms.DockStyle.Right
        Me.bMinimize.Location = New System.Drawing.Point(710, 0)
        Me.bMinimize.Name = "bMinimize"
        Me.bMinimize.Size = New System.Drawing.Size(30, 37)
        Me.bMinimize.TabIndex = 46
        Me.bMinimize.TabStop = False
        '
        'pMax
        '
        Me.pMax.Controls.Add(Me.btnRestaurar)
        Me.pMax.Controls.Add(Me.btnMaximizar)
        Me.pMax.Dock = System.Windows.Forms.DockStyle.Right
        Me.pMax.Location = New System.Drawing.Point(740, 0)
        Me.pMax.Name = "pMax"
        Me.pMax.Size = New System.Drawing.Size(30, 37)
        Me.pMax.TabIndex = 45
        '
        'btnRestaurar
        '
        Me.btnRestaurar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.btnRestaurar.BackgroundImage = CType(resources.GetObject("btnRestaurar.BackgroundImage"), System.Drawing.Image)
        Me.btnRestaurar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRestaurar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRestaurar.Location = New System.Drawing.Point(0, 0)
        Me.btnRestaurar.Name = "btnRestaurar"
        Me.btnRestaurar.Size = New System.Drawing.Size(30, 37)
        Me.btnRestaurar.TabIndex = 41
        Me.btnRestaurar.TabStop = False
        '
        'btnMaximizar
        '
        Me.btnMaximizar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.btnMaximizar.BackgroundImage = CType(resources.GetObject("btnMaximizar.BackgroundImage"), System.Drawing.Image)
        Me.btnMaximizar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnMaximizar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMaximizar.Location = New System.Drawing.Point(0, 0)
        Me.btnMaximizar.Name = "btnMaximizar"
        Me.btnMaximizar.Size = New System.Drawing.Size(30, 37)
        Me.btnMaximizar.TabIndex = 40
        Me.btnMaximizar.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.Location = New System.Drawing.Point(770, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 37)
        Me.btnClose.TabIndex = 5
        Me.btnClose.TabStop = False
        '
        'pMenu
        '
        Me.pMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.pMenu.Controls.Add(Me.lblUsuario)
        Me.pMenu.Controls.Add(Me.BtnCerrarSesion)
        Me.pMenu.Controls.Add(Me.BtnReportes)
        Me.pMenu.Controls.Add(Me.BtnArchivo)
        Me.pMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pMenu.Location = New System.Drawing.Point(0, 37)
        Me.pMenu.Name = "pMenu"
        Me.pMenu.Size = New System.Drawing.Size(800, 30)
        Me.pMenu.TabIndex = 1
        '
        'lblUsuario
        '
        Me.lblUsuario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUsuario.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsuario.ForeColor = System.Drawing.Color.Gainsboro
        Me.lblUsuario.Location = New System.Drawing.Point(370, 0)
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Size = New System.Drawing.Size(430, 30)
        Me.lblUsuario.TabIndex = 7
        Me.lblUsuario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnCerrarSesion
        '
        Me.BtnCerrarSesion.AnimationHoverSpeed = 0.07!
        Me.BtnCerrarSesion.AnimationSpeed = 0.03!
        Me.BtnCerrarSesion.BaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnCerrarSesion.BorderColor = System.Drawing.Color.Black
        Me.BtnCerrarSesion.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnCerrarSesion.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnCerrarSesion.FocusedColor = System.Drawing.Color.Empty
        Me.BtnCerrarSesion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCerrarSesion.ForeColor = System.Drawing.Color.Gainsboro
        Me.BtnCerrarSesion.Image = Nothing
        Me.BtnCerrarSesion.ImageSize = New System.Drawing.Size(20, 20)
        Me.BtnCerrarSesion.Location = New System.Drawing.Point(210, 0)
        Me.BtnCerrarSesion.Name = "BtnCerrarSesion"
        Me.BtnCerrarSesion.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.BtnCerrarSesion.OnHoverBorderColor = System.Drawing.Color.Black
        Me.BtnCerrarSesion.OnHoverForeColor = System.Drawing.Color.White
        Me.BtnCerrarSesion.OnHoverImage = Nothing
        Me.BtnCerrarSesion.OnPressedColor = System.Drawing.Color.Black
        Me.BtnCerrarSesion.Size = New System.Drawing.Size(160, 30)
        Me.BtnCerrarSesion.TabIndex = 6
        Me.BtnCerrarSesion.Text = "Cerrar Sesión (F10)"
        Me.BtnCerrarSesion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnReportes
        '
        Me.BtnReportes.AnimationHoverSpeed = 0.07!
        Me.BtnReportes.AnimationSpeed = 0.03!
        Me.BtnReportes.BaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnReportes.BorderColor = System.Drawing.Color.Black
        Me.BtnReportes.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnReportes.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnReportes.FocusedColor = System.Drawing.Color.Empty
        Me.BtnReportes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnReportes.ForeColor = System.Drawing.Color.Gainsboro
        Me.BtnReportes.Image = Nothing
        Me.BtnReportes.ImageSize = New System.Drawing.Size(20, 20)
        Me.BtnReportes.Location = New System.Drawing.Point(93, 0)
        Me.BtnReportes.Name = "BtnReportes"
        Me.BtnReportes.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.BtnReportes.OnHoverBorderColor = System.Drawing.Color.Black
        Me.BtnReportes.OnHoverForeColor = System.Drawing.Color.White
        Me.BtnReportes.OnHoverImage = Nothing
        Me.BtnReportes.OnPressedColor = System.Drawing.Color.Black
        Me.BtnReportes.Size = New System.Drawing.Size(117, 30)
        Me.BtnReportes.TabIndex = 2
        Me.BtnReportes.Text = "Reportes"
        Me.BtnReportes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnArchivo
        '
        Me.BtnArchivo.AnimationHoverSpeed = 0.07!
        Me.BtnArchivo.AnimationSpeed = 0.03!
        Me.BtnArchivo.BaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.BtnArchivo.BorderColor = System.Drawing.Color.Black
        Me.BtnArchivo.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnArchivo.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnArchivo.FocusedColor = System.Drawing.Color.Empty
        Me.BtnArchivo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnArchivo.ForeColor = System.Drawing.Color.Gainsboro
        Me.BtnArchivo.Image = Nothing
        Me.BtnArchivo.ImageSize = New System.Drawing.Size(20, 20)
        Me.BtnArchivo.Location = New System.Drawing.Point(0, 0)
        Me.BtnArchivo.Name = "BtnArchivo"
        Me.BtnArchivo.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.BtnArchivo.OnHoverBorderColor = System.Drawing.Color.Black
        Me.BtnArchivo.OnHoverForeColor = System.Drawing.Color.White
        Me.BtnArchivo.OnHoverImage = Nothing
        Me.BtnArchivo.OnPressedColor = System.Drawing.Color.Black
        Me.BtnArchivo.Size = New System.Drawing.Size(93, 30)
        Me.BtnArchivo.TabIndex = 1
        Me.BtnArchivo.Text = "Archivo"
        Me.BtnArchivo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlFormularios
        '
        Me.pnlFormularios.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFormularios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFormularios.Location = New System.Drawing.Point(0, 115)
        Me.pnlFormularios.Name = "pnlFormularios"
        Me.pnlFormularios.Size = New System.Drawing.Size(800, 335)
        Me.pnlFormularios.TabIndex = 2
        '
        'SubMenuArrendamiento
        '
        Me.SubMenuArrendamiento.BackColor = System.Drawing.Color.Gainsboro
        Me.SubMenuArrendamiento.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMenuArrendamiento.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FacturacionDetalladaToolStripMenuItem, Me.CatálogoDeFacturasToolStripMenuItem, Me.CatálogoDeClientesToolStripMenuItem, Me.InmueblesToolStripMenuItem})
        Me.SubMenuArrendamiento.Name = "SubMenuVentas"
        Me.SubMenuArrendamiento.RenderStyle.ArrowColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.SubMenuArrendamiento.RenderStyle.BorderColor = System.Drawing.Color.Gainsboro
        Me.SubMenuArrendamiento.RenderStyle.ColorTable = Nothing
        Me.SubMenuArrendamiento.RenderStyle.RoundedEdges = True
        Me.SubMenuArrendamiento.RenderStyle.SelectionArrowColor = System.Drawing.Color.Gainsboro
        Me.SubMenuArrendamiento.RenderStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.SubMenuArrendamiento.RenderStyle.SelectionForeColor = System.Drawing.Color.Gainsboro
        Me.SubMenuArrendamiento.RenderStyle.SeparatorColor = System.Drawing.Color.Gainsboro
        Me.SubMenuArrendamiento.RenderStyle.TextRenderingHint = Guna.UI.WinForms.DrawingTextRenderingHint.SystemDefault
        Me.SubMenuArrendamiento.Size = New System.Drawing.Size(221, 122)
        '
        'FacturacionDetalladaToolStripMenuItem
        '
        Me.FacturacionDetalladaToolStripMenuItem.Name = "FacturacionDetalladaToolStripMenuItem"
        Me.FacturacionDetalladaToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.FacturacionDetalladaToolStripMenuItem.Text = "Facturacion detallada"
        '
        'CatálogoDeFacturasToolStripMenuItem
        '
        Me.CatálogoDeFacturasToolStripMenuItem.Name = "CatálogoDeFacturasToolStripMenuItem"
        Me.CatálogoDeFacturasToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.CatálogoDeFacturasToolStripMenuItem.Text = "Catálogo de facturas"
        '
        'CatálogoDeClientesToolStripMenuItem
        '
        Me.CatálogoDeClientesToolStripMenuItem.Name = "CatálogoDeClientesToolStripMenuItem"
        Me.CatálogoDeClientesToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.CatálogoDeClientesToolStripMenuItem.Text = "Catálogo de clientes"
        '
        'InmueblesToolStripMenuItem
        '
        Me.InmueblesToolStripMenuItem.Name = "InmueblesToolStripMenuItem"
        Me.InmueblesToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.InmueblesToolStripMenuItem.Text = "Inmuebles"
        '
        'topPanel
        '
        Me.topPanel.Controls.Add(Me.Panel11)
        Me.topPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.topPanel.Location = New System.Drawing.Point(0, 67)
        Me.topPanel.Name = "topPanel"
        Me.topPanel.Padding = New System.Windows.Forms.Padding(4)
        Me.topPanel.Size = New System.Drawing.Size(800, 48)
        Me.topPanel.TabIndex = 8
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.Panel11.Controls.Add(Me.CloseAllForms)
        Me.Panel11.Controls.Add(Me.LblModulo)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(4, 4)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(792, 40)
        Me.Panel11.TabIndex = 8
        '
        'CloseAllForms
        '
        Me.CloseAllForms.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.CloseAllForms.BackgroundImage = CType(resources.GetObject("CloseAllForms.BackgroundImage"), System.Drawing.Image)
        Me.CloseAllForms.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CloseAllForms.Dock = System.Windows.Forms.DockStyle.Right
        Me.CloseAllForms.Location = New System.Drawing.Point(754, 0)
        Me.CloseAllForms.Name = "CloseAllForms"
        Me.CloseAllForms.Size = New System.Drawing.Size(38, 40)
        Me.CloseAllForms.TabIndex = 3
        Me.CloseAllForms.TabStop = False
        '
        'LblModulo
        '
        Me.LblModulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.LblModulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblModulo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModulo.ForeColor = System.Drawing.Color.White
        Me.LblModulo.Location = New System.Drawing.Point(0, 0)
        Me.LblModulo.Name = "LblModulo"
        Me.LblModulo.Size = New System.Drawing.Size(792, 40)
        Me.LblModulo.TabIndex = 0
        Me.LblModulo.Text = "Titulo"
        Me.LblModulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SubMenuReportes
        '
        Me.SubMenuReportes.BackColor = System.Drawing.Color.Gainsboro
        Me.SubMenuReportes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMenuReportes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReporteDeFacturasToolStripMenuItem})
        Me.SubMenuReportes.Name = "SubMenuVentas"
        Me.SubMenuReportes.RenderStyle.ArrowColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.SubMenuReportes.RenderStyle.BorderColor = System.Drawing.Color.Gainsboro
        Me.SubMenuReportes.RenderStyle.ColorTable = Nothing
        Me.SubMenuReportes.RenderStyle.RoundedEdges = True
        Me.SubMenuReportes.RenderStyle.SelectionArrowColor = System.Drawing.Color.Gainsboro
        Me.SubMenuReportes.RenderStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.SubMenuReportes.RenderStyle.SelectionForeColor = System.Drawing.Color.Gainsboro
        Me.SubMenuReportes.RenderStyle.SeparatorColor = System.Drawing.Color.Gainsboro
        Me.SubMenuReportes.RenderStyle.TextRenderingHint = Guna.UI.WinForms.DrawingTextRenderingHint.SystemDefault
        Me.SubMenuReportes.Size = New System.Drawing.Size(209, 28)
        '
        'ReporteDeFacturasToolStripMenuItem
        '
        Me.ReporteDeFacturasToolStripMenuItem.Name = "ReporteDeFacturasToolStripMenuItem"
        Me.ReporteDeFacturasToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ReporteDeFacturasToolStripMenuItem.Text = "Reporte de facturas"
        '
        'FormPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.pnlFormularios)
        Me.Controls.Add(Me.topPanel)
        Me.Controls.Add(Me.pMenu)
        Me.Controls.Add(Me.pnlTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FormPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormPrincipal"
        Me.pnlTitulo.ResumeLayout(False)
        CType(Me.bMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pMax.ResumeLayout(False)
        CType(Me.btnRestaurar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMaximizar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pMenu.ResumeLayout(False)
        Me.SubMenuArrendamiento.ResumeLayout(False)
        Me.topPanel.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        CType(Me.CloseAllForms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMenuReportes.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTitulo As Panel
    Friend WithEvents bMinimize As PictureBox
    Friend WithEvents btnClose As PictureBox
    Friend WithEvents pMax As Panel
    Friend WithEvents btnRestaurar As PictureBox
    Friend WithEvents btnMaximizar As PictureBox
    Friend WithEvents pMenu As Panel
    Friend WithEvents lblUsuario As Guna.UI.WinForms.GunaLabel
    Friend WithEvents BtnCerrarSesion As Guna.UI.WinForms.GunaButton
    Friend WithEvents BtnReportes As Guna.UI.WinForms.GunaButton
    Friend WithEvents BtnArchivo As Guna.UI.WinForms.GunaButton
    Friend WithEvents pnlFormularios As Panel
    Friend WithEvents lblTitulo As Guna.UI.WinForms.GunaLabel
    Friend WithEvents SubMenuArrendamiento As Guna.UI.WinForms.GunaContextMenuStrip
    Friend WithEvents FacturacionDetalladaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents topPanel As Panel
    Friend WithEvents Panel11 As Panel
    Friend WithEvents CloseAllForms As PictureBox
    Friend WithEvents LblModulo As Label
    Friend WithEvents CatálogoDeFacturasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CatálogoDeClientesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SubMenuReportes As Guna.UI.WinForms.GunaContextMenuStrip
    Friend WithEvents ReporteDeFacturasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InmueblesToolStripMenuItem As ToolStripMenuItem
End Class
