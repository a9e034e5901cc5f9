Namespace Global.modComunicacion
    Partial Class FrmAdmTareas
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.pnlFiltros = New System.Windows.Forms.Panel()
            Me.chkIniciada = New System.Windows.Forms.CheckBox()
            Me.chkProcesando = New System.Windows.Forms.CheckBox()
            Me.chkConflicto = New System.Windows.Forms.CheckBox()
            Me.chkFinalizada = New System.Windows.Forms.CheckBox()
            Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
            Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
            Me.txtBuscar = New System.Windows.Forms.TextBox()
            Me.btnBuscar = New System.Windows.Forms.Button()
            Me.btnGestionCliente = New System.Windows.Forms.Button()
            Me.lblCantidad = New System.Windows.Forms.Label()
            Me.dgvTareas = New System.Windows.Forms.DataGridView()
            Me.colSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colEstado = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colVence = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colTelefono = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colRegistro = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.pnlFiltros.SuspendLayout()
            CType(Me.dgvTareas, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.chkIniciada.Location = New System.Drawing.Point(8, 9)
            Me.chkIniciada.AutoSize = True
            Me.chkProcesando.Location = New System.Drawing.Point(95, 9)
            Me.chkProcesando.AutoSize = True
            Me.chkConflicto.Location = New System.Drawing.Point(210, 9)
            Me.chkConflicto.AutoSize = True
            Me.chkFinalizada.Location = New System.Drawing.Point(310, 9)
            Me.chkFinalizada.AutoSize = True
            Me.chkIniciada.Name = "chkIniciada"
            Me.chkIniciada.Text = "INICIADA"
            Me.chkIniciada.Checked = True
            Me.chkProcesando.Name = "chkProcesando"
            Me.chkProcesando.Text = "PROCESANDO"
            Me.chkProcesando.Checked = True
            Me.chkConflicto.Name = "chkConflicto"
            Me.chkConflicto.Text = "CONFLICTO"
            Me.chkConflicto.Checked = True
            Me.chkFinalizada.Name = "chkFinalizada"
            Me.chkFinalizada.Text = "FINALIZADA"
            Me.dtpDesde.Enabled = False
            Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.dtpDesde.Location = New System.Drawing.Point(410, 7)
            Me.dtpDesde.Name = "dtpDesde"
            Me.dtpDesde.Size = New System.Drawing.Size(95, 20)
            Me.dtpHasta.Enabled = False
            Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.dtpHasta.Location = New System.Drawing.Point(510, 7)
            Me.dtpHasta.Name = "dtpHasta"
            Me.dtpHasta.Size = New System.Drawing.Size(95, 20)
            Me.btnBuscar.Location = New System.Drawing.Point(612, 5)
            Me.btnBuscar.Name = "btnBuscar"
            Me.btnBuscar.Size = New System.Drawing.Size(75, 24)
            Me.btnBuscar.Text = "Buscar"
            Me.txtBuscar.Location = New System.Drawing.Point(8, 37)
            Me.txtBuscar.Name = "txtBuscar"
            Me.txtBuscar.Size = New System.Drawing.Size(395, 20)
            Me.btnGestionCliente.Location = New System.Drawing.Point(410, 35)
            Me.btnGestionCliente.Name = "btnGestionCliente"
            Me.btnGestionCliente.Size = New System.Drawing.Size(120, 24)
            Me.btnGestionCliente.Text = "Gestión Cliente"
            Me.lblCantidad.Location = New System.Drawing.Point(540, 40)
            Me.lblCantidad.Name = "lblCantidad"
            Me.lblCantidad.Size = New System.Drawing.Size(80, 18)
            Me.pnlFiltros.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkIniciada, Me.chkProcesando, Me.chkConflicto, Me.chkFinalizada, Me.dtpDesde, Me.dtpHasta,
                                            Me.btnBuscar, Me.txtBuscar, Me.btnGestionCliente, Me.lblCantidad})
            Me.pnlFiltros.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnlFiltros.Height = 66
            Me.pnlFiltros.Name = "pnlFiltros"
            Me.colSucursal.DataPropertyName = "SucursalNombre"
            Me.colSucursal.HeaderText = "Sucursal"
            Me.colFecha.DataPropertyName = "fecha_hora"
            Me.colFecha.HeaderText = "Registrada"
            Me.colEstado.DataPropertyName = "estado"
            Me.colEstado.HeaderText = "Estado"
            Me.colVence.DataPropertyName = "fecha_hora_fin"
            Me.colVence.HeaderText = "Vence"
            Me.colCliente.DataPropertyName = "vEntidadAyN"
            Me.colCliente.HeaderText = "Cliente"
            Me.colCliente.Width = 160
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Descripción"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colDescripcion.MinimumWidth = 250
            Me.colDescripcion.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.True
            Me.colTelefono.DataPropertyName = "telefono_contacto"
            Me.colTelefono.HeaderText = "Teléfono"
            Me.colRegistro.DataPropertyName = "vUsuarioFechaRegistra"
            Me.colRegistro.HeaderText = "Registró"
            Me.colRegistro.Width = 150
            Me.dgvTareas.AllowUserToAddRows = False
            Me.dgvTareas.AllowUserToDeleteRows = False
            Me.dgvTareas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
            Me.dgvTareas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSucursal, Me.colFecha, Me.colEstado, Me.colVence, Me.colCliente, Me.colDescripcion, Me.colTelefono, Me.colRegistro})
            Me.dgvTareas.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvTareas.MultiSelect = False
            Me.dgvTareas.Name = "dgvTareas"
            Me.dgvTareas.ReadOnly = True
            Me.dgvTareas.RowHeadersVisible = False
            Me.dgvTareas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.Controls.Add(Me.dgvTareas)
            Me.Controls.Add(Me.pnlFiltros)
            Me.ClientSize = New System.Drawing.Size(900, 450)
            Me.Name = "FrmAdmTareas"
            Me.Text = "Administrador de tareas"
            Me.pnlFiltros.ResumeLayout(False)
            Me.pnlFiltros.PerformLayout()
            CType(Me.dgvTareas, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents pnlFiltros As System.Windows.Forms.Panel
        Friend WithEvents chkIniciada As System.Windows.Forms.CheckBox
        Friend WithEvents chkProcesando As System.Windows.Forms.CheckBox
        Friend WithEvents chkConflicto As System.Windows.Forms.CheckBox
        Friend WithEvents chkFinalizada As System.Windows.Forms.CheckBox
        Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
        Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
        Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
        Friend WithEvents btnBuscar As System.Windows.Forms.Button
        Friend WithEvents btnGestionCliente As System.Windows.Forms.Button
        Friend WithEvents lblCantidad As System.Windows.Forms.Label
        Friend WithEvents dgvTareas As System.Windows.Forms.DataGridView
        Friend WithEvents colSucursal As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colFecha As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colEstado As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colVence As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCliente As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colTelefono As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colRegistro As System.Windows.Forms.DataGridViewTextBoxColumn
    End Class
End Namespace
