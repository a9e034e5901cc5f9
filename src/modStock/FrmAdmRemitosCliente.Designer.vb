Namespace Global.modStock
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmAdmRemitosCliente
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then components.Dispose()
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.tabRemitos = New System.Windows.Forms.TabControl()
            Me.tbpRemitos = New System.Windows.Forms.TabPage()
            Me.lblDesde = New System.Windows.Forms.Label()
            Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
            Me.lblHasta = New System.Windows.Forms.Label()
            Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
            Me.btnBuscar = New System.Windows.Forms.Button()
            Me.cmsRemitos = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.mnuReimprimir = New System.Windows.Forms.ToolStripMenuItem()
            Me.mnuEntregado = New System.Windows.Forms.ToolStripMenuItem()
            Me.dgvRemitos = New System.Windows.Forms.DataGridView()
            Me.colNumero = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colOrigen = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDestino = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colClienteSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colEntregado = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colObservaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvLineas = New System.Windows.Forms.DataGridView()
            Me.colLinCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colLinCodBar = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colLinDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colLinUnidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
            CType(Me.dgvRemitos, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.tabRemitos.Dock = System.Windows.Forms.DockStyle.Fill
            Me.tabRemitos.Name = "tabRemitos"
            Me.tbpRemitos.Name = "tbpRemitos"
            Me.tbpRemitos.Text = "Remitos"
            Me.tbpRemitos.UseVisualStyleBackColor = True
            Me.lblDesde.AutoSize = True
            Me.lblDesde.Location = New System.Drawing.Point(8, 12)
            Me.lblDesde.Name = "lblDesde"
            Me.lblDesde.Text = "Desde:"
            Me.dtpDesde.Location = New System.Drawing.Point(55, 8)
            Me.dtpDesde.Size = New System.Drawing.Size(110, 20)
            Me.dtpDesde.Name = "dtpDesde"
            Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.lblHasta.AutoSize = True
            Me.lblHasta.Location = New System.Drawing.Point(180, 12)
            Me.lblHasta.Name = "lblHasta"
            Me.lblHasta.Text = "Hasta:"
            Me.dtpHasta.Location = New System.Drawing.Point(225, 8)
            Me.dtpHasta.Size = New System.Drawing.Size(110, 20)
            Me.dtpHasta.Name = "dtpHasta"
            Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.btnBuscar.Location = New System.Drawing.Point(350, 6)
            Me.btnBuscar.Size = New System.Drawing.Size(80, 24)
            Me.btnBuscar.Name = "btnBuscar"
            Me.btnBuscar.Text = "Buscar"
            Me.cmsRemitos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReimprimir, Me.mnuEntregado})
            Me.cmsRemitos.Name = "cmsRemitos"
            Me.mnuReimprimir.Name = "mnuReimprimir"
            Me.mnuReimprimir.Text = "Reimprimir"
            Me.mnuEntregado.Name = "mnuEntregado"
            Me.mnuEntregado.Text = "Marcar Entregado"
            Me.dgvRemitos.AllowUserToAddRows = False
            Me.dgvRemitos.AllowUserToDeleteRows = False
            Me.dgvRemitos.AllowUserToResizeRows = False
            Me.dgvRemitos.RowHeadersVisible = False
            Me.dgvRemitos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvRemitos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvRemitos.ReadOnly = True
            Me.dgvRemitos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNumero, Me.colFecha, Me.colOrigen, Me.colDestino, Me.colClienteSucursal, Me.colEntregado, Me.colObservaciones})
            Me.dgvRemitos.Location = New System.Drawing.Point(8, 36)
            Me.dgvRemitos.Size = New System.Drawing.Size(870, 260)
            Me.dgvRemitos.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvRemitos.Name = "dgvRemitos"
            Me.dgvRemitos.ContextMenuStrip = Me.cmsRemitos
            Me.dgvRemitos.MultiSelect = False
            Me.colNumero.DataPropertyName = "num_remito"
            Me.colNumero.HeaderText = "Nro. Remito"
            Me.colNumero.Name = "colNumero"
            Me.colNumero.Width = 120
            Me.colFecha.DataPropertyName = "fechahora"
            Me.colFecha.HeaderText = "Fecha"
            Me.colFecha.Name = "colFecha"
            Me.colFecha.Width = 120
            Me.colOrigen.DataPropertyName = "v_Origen"
            Me.colOrigen.HeaderText = "Origen"
            Me.colOrigen.Name = "colOrigen"
            Me.colOrigen.Width = 150
            Me.colDestino.DataPropertyName = "v_Destino"
            Me.colDestino.HeaderText = "Destino"
            Me.colDestino.Name = "colDestino"
            Me.colDestino.Width = 150
            Me.colClienteSucursal.DataPropertyName = "v_ClienteSucursal"
            Me.colClienteSucursal.HeaderText = "Sucursal Cliente"
            Me.colClienteSucursal.Name = "colClienteSucursal"
            Me.colClienteSucursal.Width = 150
            Me.colEntregado.DataPropertyName = "v_entregado"
            Me.colEntregado.HeaderText = "Entregado"
            Me.colEntregado.Name = "colEntregado"
            Me.colEntregado.Width = 110
            Me.colObservaciones.DataPropertyName = "observaciones"
            Me.colObservaciones.HeaderText = "Observaciones"
            Me.colObservaciones.Name = "colObservaciones"
            Me.colObservaciones.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.dgvLineas.AllowUserToAddRows = False
            Me.dgvLineas.AllowUserToDeleteRows = False
            Me.dgvLineas.AllowUserToResizeRows = False
            Me.dgvLineas.RowHeadersVisible = False
            Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvLineas.ReadOnly = True
            Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLinCantidad, Me.colLinCodBar, Me.colLinDescripcion, Me.colLinUnidad})
            Me.dgvLineas.Location = New System.Drawing.Point(8, 302)
            Me.dgvLineas.Size = New System.Drawing.Size(870, 180)
            Me.dgvLineas.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvLineas.Name = "dgvLineas"
            Me.colLinCantidad.DataPropertyName = "cantidad"
            Me.colLinCantidad.HeaderText = "Cant."
            Me.colLinCantidad.Name = "colLinCantidad"
            Me.colLinCantidad.Width = 60
            Me.colLinCantidad.DefaultCellStyle.Format = "N0"
            Me.colLinCantidad.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Me.colLinCodBar.DataPropertyName = "cod_bar"
            Me.colLinCodBar.HeaderText = "Cód. Barra"
            Me.colLinCodBar.Name = "colLinCodBar"
            Me.colLinCodBar.Width = 120
            Me.colLinDescripcion.DataPropertyName = "descripcion"
            Me.colLinDescripcion.HeaderText = "Producto"
            Me.colLinDescripcion.Name = "colLinDescripcion"
            Me.colLinDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colLinUnidad.DataPropertyName = "producto_stk_id"
            Me.colLinUnidad.HeaderText = "ID Unidad"
            Me.colLinUnidad.Name = "colLinUnidad"
            Me.colLinUnidad.Width = 80
            Me.Controls.Add(Me.tabRemitos)
            Me.tabRemitos.Controls.Add(Me.tbpRemitos)
            Me.tbpRemitos.Controls.Add(Me.lblDesde)
            Me.tbpRemitos.Controls.Add(Me.dtpDesde)
            Me.tbpRemitos.Controls.Add(Me.lblHasta)
            Me.tbpRemitos.Controls.Add(Me.dtpHasta)
            Me.tbpRemitos.Controls.Add(Me.btnBuscar)
            Me.tbpRemitos.Controls.Add(Me.dgvRemitos)
            Me.tbpRemitos.Controls.Add(Me.dgvLineas)
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(900, 520)
            Me.Name = "FrmAdmRemitosCliente"
            Me.Text = "Remitos del Cliente"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            CType(Me.dgvRemitos, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents tabRemitos As System.Windows.Forms.TabControl
        Friend WithEvents tbpRemitos As System.Windows.Forms.TabPage
        Friend WithEvents lblDesde As System.Windows.Forms.Label
        Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
        Friend WithEvents lblHasta As System.Windows.Forms.Label
        Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
        Friend WithEvents btnBuscar As System.Windows.Forms.Button
        Friend WithEvents cmsRemitos As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents mnuReimprimir As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mnuEntregado As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents dgvRemitos As System.Windows.Forms.DataGridView
        Friend WithEvents colNumero As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colFecha As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colOrigen As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDestino As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colClienteSucursal As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colEntregado As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colObservaciones As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
        Friend WithEvents colLinCantidad As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colLinCodBar As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colLinDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colLinUnidad As System.Windows.Forms.DataGridViewTextBoxColumn
    End Class
End Namespace
