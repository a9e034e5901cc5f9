Namespace Global.modVentas
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmAdmOrdenesEntega
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.tabOrdenes = New System.Windows.Forms.TabControl()
            Me.tabOrdenes.Name = "tabOrdenes"
            Me.tbpOrdenEntrega = New System.Windows.Forms.TabPage()
            Me.split = New System.Windows.Forms.SplitContainer()
            Me.split.Name = "split"
            Me.dgvOrdenes = New System.Windows.Forms.DataGridView()
            Me.dgvOrdenes.Name = "dgvOrdenes"
            Me.colNro = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colNro.Name = "colNro"
            Me.colFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colFactura.Name = "colFactura"
            Me.colFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colFecha.Name = "colFecha"
            Me.colEstado = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colEstado.Name = "colEstado"
            Me.colTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colTipo.Name = "colTipo"
            Me.dgvLineas = New System.Windows.Forms.DataGridView()
            Me.dgvLineas.Name = "dgvLineas"
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion.Name = "colDescripcion"
            Me.colCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCantidad.Name = "colCantidad"
            Me.colPendiente = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colPendiente.Name = "colPendiente"
            Me.colEntrega = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colEntrega.Name = "colEntrega"
            Me.pnlArriba = New System.Windows.Forms.Panel()
            Me.pnlArriba.Name = "pnlArriba"
            Me.chkTodas = New System.Windows.Forms.CheckBox()
            Me.chkTodas.Name = "chkTodas"
            Me.cmsOrdenes = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.cmsOrdenes.Name = "cmsOrdenes"
            Me.mnuRetiro = New System.Windows.Forms.ToolStripMenuItem()
            Me.mnuRetiro.Name = "mnuRetiro"
            Me.mnuAnular = New System.Windows.Forms.ToolStripMenuItem()
            Me.mnuAnular.Name = "mnuAnular"
            Me.tabOrdenes.SuspendLayout()
            Me.tbpOrdenEntrega.SuspendLayout()
            CType(Me.split, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.split.Panel1.SuspendLayout()
            Me.split.Panel2.SuspendLayout()
            Me.split.SuspendLayout()
            CType(Me.dgvOrdenes, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.tabOrdenes.Dock = System.Windows.Forms.DockStyle.Fill
            Me.tabOrdenes.Controls.Add(Me.tbpOrdenEntrega)
            Me.tbpOrdenEntrega.Name = "tbpOrdenEntrega"
            Me.tbpOrdenEntrega.Text = "Órdenes de Entrega"
            Me.tbpOrdenEntrega.Controls.Add(Me.split)
            Me.tbpOrdenEntrega.Controls.Add(Me.pnlArriba)
            Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnlArriba.Height = 30
            Me.pnlArriba.Controls.Add(Me.chkTodas)
            Me.chkTodas.Text = "Ver también las cerradas y anuladas"
            Me.chkTodas.AutoSize = True
            Me.chkTodas.Location = New System.Drawing.Point(6, 6)
            Me.split.Dock = System.Windows.Forms.DockStyle.Fill
            Me.split.Orientation = System.Windows.Forms.Orientation.Horizontal
            Me.split.Panel1.Controls.Add(Me.dgvOrdenes)
            Me.split.Panel2.Controls.Add(Me.dgvLineas)
            Me.dgvOrdenes.AllowUserToAddRows = False
            Me.dgvOrdenes.ReadOnly = True
            Me.dgvOrdenes.MultiSelect = False
            Me.dgvOrdenes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvOrdenes.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvOrdenes.ContextMenuStrip = Me.cmsOrdenes
            Me.dgvOrdenes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNro, Me.colFactura, Me.colFecha, Me.colEstado, Me.colTipo})
            Me.colNro.DataPropertyName = "nro_orden"
            Me.colNro.HeaderText = "Orden"
            Me.colFactura.DataPropertyName = "nro_factura"
            Me.colFactura.HeaderText = "Factura"
            Me.colFecha.DataPropertyName = "fechahora"
            Me.colFecha.HeaderText = "Fecha"
            Me.colEstado.DataPropertyName = "estado"
            Me.colEstado.HeaderText = "Estado"
            Me.colTipo.DataPropertyName = "tipo"
            Me.colTipo.HeaderText = "Tipo"
            Me.colTipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.dgvLineas.AllowUserToAddRows = False
            Me.dgvLineas.ReadOnly = True
            Me.dgvLineas.MultiSelect = False
            Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvLineas.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvLineas.ContextMenuStrip = Me.cmsOrdenes
            Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDescripcion, Me.colCantidad, Me.colPendiente, Me.colEntrega})
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Producto"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colCantidad.DataPropertyName = "cantidad"
            Me.colCantidad.HeaderText = "Cantidad"
            Me.colPendiente.DataPropertyName = "v_CantidadPendienteEntrega"
            Me.colPendiente.HeaderText = "Pendiente"
            Me.colEntrega.DataPropertyName = "tipo_entrega"
            Me.colEntrega.HeaderText = "Entrega"
            Me.cmsOrdenes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRetiro, Me.mnuAnular})
            Me.mnuRetiro.Text = "Registrar retiro"
            Me.mnuAnular.Text = "Anular orden"
            Me.ClientSize = New System.Drawing.Size(700, 420)
            Me.Controls.Add(Me.tabOrdenes)
            Me.Name = "FrmAdmOrdenesEntega"
            Me.Text = "Órdenes de Entrega"
            Me.tabOrdenes.ResumeLayout(False)
            Me.tbpOrdenEntrega.ResumeLayout(False)
            Me.split.Panel1.ResumeLayout(False)
            Me.split.Panel2.ResumeLayout(False)
            CType(Me.split, System.ComponentModel.ISupportInitialize).EndInit()
            Me.split.ResumeLayout(False)
            CType(Me.dgvOrdenes, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents tabOrdenes As System.Windows.Forms.TabControl
        Friend WithEvents tbpOrdenEntrega As System.Windows.Forms.TabPage
        Friend WithEvents split As System.Windows.Forms.SplitContainer
        Friend WithEvents dgvOrdenes As System.Windows.Forms.DataGridView
        Friend WithEvents colNro As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colFactura As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colFecha As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colEstado As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colTipo As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCantidad As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colPendiente As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colEntrega As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents pnlArriba As System.Windows.Forms.Panel
        Friend WithEvents chkTodas As System.Windows.Forms.CheckBox
        Friend WithEvents cmsOrdenes As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents mnuRetiro As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mnuAnular As System.Windows.Forms.ToolStripMenuItem
    End Class
End Namespace
