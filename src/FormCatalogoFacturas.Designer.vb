<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormCatalogoFacturas
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gridCatalogo = New System.Windows.Forms.DataGridView()
        Me.clIdFacturaSAT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClSerie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clFolio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clEstado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clIdCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.gridCatalogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridCatalogo
        '
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.White
        Me.gridCatalogo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.gridCatalogo.BackgroundColor = System.Drawing.SystemColors.Control
        Me.gridCatalogo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridCatalogo.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedVertical
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(85, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridCatalogo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.gridCatalogo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridCatalogo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clIdFacturaSAT, Me.ClSerie, Me.clFolio, Me.clFecha, Me.ClCliente, Me.ClTotal, Me.clEstado, Me.clIdCliente})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridCatalogo.DefaultCellStyle = DataGridViewCellStyle11
        Me.gridCatalogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCatalogo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridCatalogo.EnableHeadersVisualStyles = False
        Me.gridCatalogo.Location = New System.Drawing.Point(0, 0)
        Me.gridCatalogo.Name = "gridCatalogo"
        Me.gridCatalogo.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridCatalogo.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.gridCatalogo.RowHeadersWidth = 55
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.White
        Me.gridCatalogo.RowsDefaultCellStyle = DataGridViewCellStyle13
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.DimGray
        Me.gridCatalogo.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.gridCatalogo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridCatalogo.Size = New System.Drawing.Size(1091, 735)
        Me.gridCatalogo.TabIndex = 305
        '
        'clIdFacturaSAT
        '
        Me.clIdFacturaSAT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clIdFacturaSAT.HeaderText = "Id"
        Me.clIdFacturaSAT.Name = "clIdFacturaSAT"
        Me.clIdFacturaSAT.Width = 44
        '
        'ClSerie
        '
        Me.ClSerie.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ClSerie.HeaderText = "Serie"
        Me.ClSerie.Name = "ClSerie"
        Me.ClSerie.ReadOnly = True
        Me.ClSerie.Width = 62
        '
        'clFolio
        '
        Me.clFolio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clFolio.HeaderText = "Folio"
        Me.clFolio.Name = "clFolio"
        Me.clFolio.ReadOnly = True
        Me.clFolio.Width = 61
        '
        'clFecha
        '
        Me.clFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clFecha.HeaderText = "Fecha"
        Me.clFecha.Name = "clFecha"
        Me.clFecha.ReadOnly = True
        Me.clFecha.Width = 66
        '
        'ClCliente
        '
        Me.ClCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ClCliente.HeaderText = "Cliente"
        Me.ClCliente.Name = "ClCliente"
        Me.ClCliente.ReadOnly = True
        Me.ClCliente.Width = 72
        '
        'ClTotal
        '
        Me.ClTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ClTotal.HeaderText = "Total"
        Me.ClTotal.Name = "ClTotal"
        Me.ClTotal.ReadOnly = True
        Me.ClTotal.Width = 61
        '
        'clEstado
        '
        Me.clEstado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clEstado.HeaderText = "Estado"
        Me.clEstado.Name = "clEstado"
        Me.clEstado.ReadOnly = True
        Me.clEstado.Width = 73
        '
        'clIdCliente
        '
        Me.clIdCliente.HeaderText = "IdCliente"
        Me.clIdCliente.Name = "clIdCliente"
        Me.clIdCliente.ReadOnly = True
        Me.clIdCliente.Visible = False
        '
        'FormCatalogoFacturas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1091, 735)
        Me.Controls.Add(Me.gridCatalogo)
        Me.Name = "FormCatalogoFacturas"
        Me.Text = "FormCatalogoFacturas"
        CType(Me.gridCatalogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gridCatalogo As DataGridView
    Friend WithEvents clIdFacturaSAT As DataGridViewTextBoxColumn
    Friend WithEvents ClSerie As DataGridViewTextBoxColumn
    Friend WithEvents clFolio As DataGridViewTextBoxColumn
    Friend WithEvents clFecha As DataGridViewTextBoxColumn
    Friend WithEvents ClCliente As DataGridViewTextBoxColumn
    Friend WithEvents ClTotal As DataGridViewTextBoxColumn
    Friend WithEvents clEstado As DataGridViewTextBoxColumn
    Friend WithEvents clIdCliente As DataGridViewTextBoxColumn
End Class
