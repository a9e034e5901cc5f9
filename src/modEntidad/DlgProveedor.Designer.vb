Namespace Global.modEntidad
    Partial Class DlgProveedor
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
            Me.tsbBuscar = New System.Windows.Forms.ToolStripButton()
            Me.pnlFiltro = New System.Windows.Forms.Panel()
            Me.lblProveedor = New System.Windows.Forms.Label()
            Me.txtFiltro = New System.Windows.Forms.TextBox()
            Me.lblLegajo = New System.Windows.Forms.Label()
            Me.txtLegajo = New System.Windows.Forms.TextBox()
            Me.dgvProveedores = New System.Windows.Forms.DataGridView()
            Me.colRazonSocial = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colLegajo = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCuit = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDomicilio = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colTelefonos = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.cmsProveedor = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.bgsProveedor = New System.Windows.Forms.BindingSource(Me.components)
            Me.ToolStrip1.SuspendLayout()
            Me.pnlFiltro.SuspendLayout()
            CType(Me.dgvProveedores, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.bgsProveedor, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.tsbBuscar.Name = "tsbBuscar"
            Me.tsbBuscar.Text = "Buscar"
            Me.ToolStrip1.Items.Add(Me.tsbBuscar)
            Me.ToolStrip1.Name = "ToolStrip1"
            Me.lblProveedor.Location = New System.Drawing.Point(8, 10)
            Me.lblProveedor.Size = New System.Drawing.Size(70, 18)
            Me.lblProveedor.Name = "lblProveedor"
            Me.lblProveedor.Text = "Proveedor"
            Me.txtFiltro.Location = New System.Drawing.Point(80, 7)
            Me.txtFiltro.Name = "txtFiltro"
            Me.txtFiltro.Size = New System.Drawing.Size(300, 20)
            Me.txtFiltro.TabIndex = 0
            Me.lblLegajo.Location = New System.Drawing.Point(395, 10)
            Me.lblLegajo.Size = New System.Drawing.Size(50, 18)
            Me.lblLegajo.Name = "lblLegajo"
            Me.lblLegajo.Text = "Legajo"
            Me.txtLegajo.Location = New System.Drawing.Point(448, 7)
            Me.txtLegajo.Name = "txtLegajo"
            Me.txtLegajo.Size = New System.Drawing.Size(100, 20)
            Me.txtLegajo.TabIndex = 1
            Me.pnlFiltro.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblProveedor, Me.txtFiltro, Me.lblLegajo, Me.txtLegajo})
            Me.pnlFiltro.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnlFiltro.Height = 36
            Me.pnlFiltro.Name = "pnlFiltro"
            Me.colRazonSocial.DataPropertyName = "v_ProveedorAyN"
            Me.colRazonSocial.HeaderText = "Razón social"
            Me.colRazonSocial.Width = 250
            Me.colLegajo.DataPropertyName = "legajo"
            Me.colLegajo.HeaderText = "Legajo"
            Me.colCuit.DataPropertyName = "cuil"
            Me.colCuit.HeaderText = "CUIT"
            Me.colDomicilio.DataPropertyName = "domicilio"
            Me.colDomicilio.HeaderText = "Domicilio"
            Me.colDomicilio.Width = 200
            Me.colTelefonos.DataPropertyName = "v_telefonos"
            Me.colTelefonos.HeaderText = "Teléfonos"
            Me.colTelefonos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.dgvProveedores.AllowUserToAddRows = False
            Me.dgvProveedores.AllowUserToDeleteRows = False
            Me.dgvProveedores.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRazonSocial, Me.colLegajo, Me.colCuit, Me.colDomicilio, Me.colTelefonos})
            Me.dgvProveedores.ContextMenuStrip = Me.cmsProveedor
            Me.dgvProveedores.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvProveedores.MultiSelect = False
            Me.dgvProveedores.Name = "dgvProveedores"
            Me.dgvProveedores.ReadOnly = True
            Me.dgvProveedores.RowHeadersVisible = False
            Me.dgvProveedores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvProveedores.TabIndex = 2
            Me.cmsProveedor.Name = "cmsProveedor"
            Me.Controls.Add(Me.dgvProveedores)
            Me.Controls.Add(Me.pnlFiltro)
            Me.Controls.Add(Me.ToolStrip1)
            Me.ClientSize = New System.Drawing.Size(794, 315)
            Me.Name = "DlgProveedor"
            Me.Text = "Proveedores"
            Me.ToolStrip1.ResumeLayout(False)
            Me.ToolStrip1.PerformLayout()
            Me.pnlFiltro.ResumeLayout(False)
            Me.pnlFiltro.PerformLayout()
            CType(Me.dgvProveedores, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.bgsProveedor, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
        Friend WithEvents tsbBuscar As System.Windows.Forms.ToolStripButton
        Friend WithEvents pnlFiltro As System.Windows.Forms.Panel
        Friend WithEvents lblProveedor As System.Windows.Forms.Label
        Friend WithEvents txtFiltro As System.Windows.Forms.TextBox
        Friend WithEvents lblLegajo As System.Windows.Forms.Label
        Friend WithEvents txtLegajo As System.Windows.Forms.TextBox
        Friend WithEvents dgvProveedores As System.Windows.Forms.DataGridView
        Friend WithEvents colRazonSocial As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colLegajo As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCuit As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDomicilio As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colTelefonos As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents cmsProveedor As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents bgsProveedor As System.Windows.Forms.BindingSource
    End Class
End Namespace
