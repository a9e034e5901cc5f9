Namespace Global.modVentas
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmNotaCD
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.lblTitulo = New System.Windows.Forms.Label()
            Me.lblTitulo.Name = "lblTitulo"
            Me.gbxDatos = New System.Windows.Forms.GroupBox()
            Me.gbxDatos.Name = "gbxDatos"
            Me.lblTipo = New System.Windows.Forms.Label()
            Me.lblTipo.Name = "lblTipo"
            Me.cbxTipo = New System.Windows.Forms.ComboBox()
            Me.cbxTipo.Name = "cbxTipo"
            Me.lblPtoVta = New System.Windows.Forms.Label()
            Me.lblPtoVta.Name = "lblPtoVta"
            Me.cbxPtoVta = New System.Windows.Forms.ComboBox()
            Me.cbxPtoVta.Name = "cbxPtoVta"
            Me.lblNro = New System.Windows.Forms.Label()
            Me.lblNro.Name = "lblNro"
            Me.lblSuc = New System.Windows.Forms.Label()
            Me.lblSuc.Name = "lblSuc"
            Me.txtNroFact = New System.Windows.Forms.TextBox()
            Me.txtNroFact.Name = "txtNroFact"
            Me.lblFecha = New System.Windows.Forms.Label()
            Me.lblFecha.Name = "lblFecha"
            Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
            Me.dtpFecha.Name = "dtpFecha"
            Me.lblObservacion = New System.Windows.Forms.Label()
            Me.lblObservacion.Name = "lblObservacion"
            Me.txtObservacion = New System.Windows.Forms.TextBox()
            Me.txtObservacion.Name = "txtObservacion"
            Me.gbxLineas = New System.Windows.Forms.GroupBox()
            Me.gbxLineas.Name = "gbxLineas"
            Me.dgvLineas = New System.Windows.Forms.DataGridView()
            Me.dgvLineas.Name = "dgvLineas"
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion.Name = "colDescripcion"
            Me.colCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCantidad.Name = "colCantidad"
            Me.colPrecio = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colPrecio.Name = "colPrecio"
            Me.colSubtotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colSubtotal.Name = "colSubtotal"
            Me.btnAgregarConcepto = New System.Windows.Forms.Button()
            Me.btnAgregarConcepto.Name = "btnAgregarConcepto"
            Me.btnQuitarConcepto = New System.Windows.Forms.Button()
            Me.btnQuitarConcepto.Name = "btnQuitarConcepto"
            Me.gbxPagos = New System.Windows.Forms.GroupBox()
            Me.gbxPagos.Name = "gbxPagos"
            Me.cbxFormaPago = New System.Windows.Forms.ComboBox()
            Me.cbxFormaPago.Name = "cbxFormaPago"
            Me.txtImporte = New System.Windows.Forms.TextBox()
            Me.txtImporte.Name = "txtImporte"
            Me.lblCuotas = New System.Windows.Forms.Label()
            Me.lblCuotas.Name = "lblCuotas"
            Me.nudCuotas = New System.Windows.Forms.NumericUpDown()
            Me.nudCuotas.Name = "nudCuotas"
            Me.btnAgregarPago = New System.Windows.Forms.Button()
            Me.btnAgregarPago.Name = "btnAgregarPago"
            Me.btnQuitarPago = New System.Windows.Forms.Button()
            Me.btnQuitarPago.Name = "btnQuitarPago"
            Me.dgvPagos = New System.Windows.Forms.DataGridView()
            Me.dgvPagos.Name = "dgvPagos"
            Me.colFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colFormaPago.Name = "colFormaPago"
            Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colImporte.Name = "colImporte"
            Me.colTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colTotal.Name = "colTotal"
            Me.lblTotal = New System.Windows.Forms.Label()
            Me.lblTotal.Name = "lblTotal"
            Me.lblDiferencia = New System.Windows.Forms.Label()
            Me.lblDiferencia.Name = "lblDiferencia"
            Me.btnGuardar = New System.Windows.Forms.Button()
            Me.btnGuardar.Name = "btnGuardar"
            Me.btnSalir = New System.Windows.Forms.Button()
            Me.btnSalir.Name = "btnSalir"
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dgvPagos, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudCuotas, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.gbxDatos.SuspendLayout()
            Me.gbxLineas.SuspendLayout()
            Me.gbxPagos.SuspendLayout()
            Me.SuspendLayout()
            '
            'lblTitulo
            '
            Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
            Me.lblTitulo.Location = New System.Drawing.Point(12, 9)
            Me.lblTitulo.Size = New System.Drawing.Size(660, 24)
            Me.lblTitulo.Text = "Nota"
            '
            'gbxDatos
            '
            Me.gbxDatos.Text = "Comprobante"
            Me.gbxDatos.Location = New System.Drawing.Point(12, 36)
            Me.gbxDatos.Size = New System.Drawing.Size(660, 100)
            Me.gbxDatos.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTipo, Me.cbxTipo, Me.lblPtoVta, Me.cbxPtoVta, Me.lblNro, Me.lblSuc, Me.txtNroFact,
                                                                              Me.lblFecha, Me.dtpFecha, Me.lblObservacion, Me.txtObservacion})
            Me.lblTipo.Text = "Tipo:"
            Me.lblTipo.Location = New System.Drawing.Point(10, 24)
            Me.lblTipo.AutoSize = True
            Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxTipo.Location = New System.Drawing.Point(50, 20)
            Me.cbxTipo.Size = New System.Drawing.Size(50, 21)
            Me.lblPtoVta.Text = "Pto. Vta.:"
            Me.lblPtoVta.Location = New System.Drawing.Point(110, 24)
            Me.lblPtoVta.AutoSize = True
            Me.cbxPtoVta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxPtoVta.Location = New System.Drawing.Point(170, 20)
            Me.cbxPtoVta.Size = New System.Drawing.Size(150, 21)
            Me.lblNro.Text = "Nro.:"
            Me.lblNro.Location = New System.Drawing.Point(330, 24)
            Me.lblNro.AutoSize = True
            Me.lblSuc.Location = New System.Drawing.Point(365, 24)
            Me.lblSuc.AutoSize = True
            Me.lblSuc.Text = "0000"
            Me.txtNroFact.Location = New System.Drawing.Point(410, 20)
            Me.txtNroFact.Size = New System.Drawing.Size(90, 20)
            Me.lblFecha.Text = "Fecha:"
            Me.lblFecha.Location = New System.Drawing.Point(510, 24)
            Me.lblFecha.AutoSize = True
            Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.dtpFecha.Location = New System.Drawing.Point(555, 20)
            Me.dtpFecha.Size = New System.Drawing.Size(95, 20)
            Me.lblObservacion.Text = "Observación:"
            Me.lblObservacion.Location = New System.Drawing.Point(10, 56)
            Me.lblObservacion.AutoSize = True
            Me.txtObservacion.Location = New System.Drawing.Point(90, 52)
            Me.txtObservacion.Multiline = True
            Me.txtObservacion.Size = New System.Drawing.Size(560, 40)
            '
            'gbxLineas
            '
            Me.gbxLineas.Text = "Conceptos"
            Me.gbxLineas.Location = New System.Drawing.Point(12, 142)
            Me.gbxLineas.Size = New System.Drawing.Size(660, 170)
            Me.gbxLineas.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgvLineas, Me.btnAgregarConcepto, Me.btnQuitarConcepto})
            Me.dgvLineas.AllowUserToAddRows = False
            Me.dgvLineas.AllowUserToDeleteRows = False
            Me.dgvLineas.ReadOnly = True
            Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvLineas.Location = New System.Drawing.Point(10, 20)
            Me.dgvLineas.Size = New System.Drawing.Size(530, 140)
            Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDescripcion, Me.colCantidad, Me.colPrecio, Me.colSubtotal})
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Concepto"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colCantidad.DataPropertyName = "cantidad"
            Me.colCantidad.HeaderText = "Cant."
            Me.colCantidad.Width = 50
            Me.colPrecio.DataPropertyName = "precio"
            Me.colPrecio.HeaderText = "Precio"
            Me.colPrecio.DefaultCellStyle.Format = "N2"
            Me.colSubtotal.DataPropertyName = "v_Subtotal"
            Me.colSubtotal.HeaderText = "Subtotal"
            Me.colSubtotal.DefaultCellStyle.Format = "N2"
            Me.btnAgregarConcepto.Text = "Agregar"
            Me.btnAgregarConcepto.Location = New System.Drawing.Point(550, 20)
            Me.btnAgregarConcepto.Size = New System.Drawing.Size(100, 25)
            Me.btnQuitarConcepto.Text = "Quitar"
            Me.btnQuitarConcepto.Location = New System.Drawing.Point(550, 50)
            Me.btnQuitarConcepto.Size = New System.Drawing.Size(100, 25)
            '
            'gbxPagos
            '
            Me.gbxPagos.Text = "Pagos"
            Me.gbxPagos.Location = New System.Drawing.Point(12, 318)
            Me.gbxPagos.Size = New System.Drawing.Size(660, 170)
            Me.gbxPagos.Controls.AddRange(New System.Windows.Forms.Control() {Me.cbxFormaPago, Me.txtImporte, Me.lblCuotas, Me.nudCuotas, Me.btnAgregarPago, Me.btnQuitarPago, Me.dgvPagos})
            Me.cbxFormaPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxFormaPago.Location = New System.Drawing.Point(10, 20)
            Me.cbxFormaPago.Size = New System.Drawing.Size(200, 21)
            Me.txtImporte.Location = New System.Drawing.Point(220, 20)
            Me.txtImporte.Size = New System.Drawing.Size(90, 20)
            Me.lblCuotas.Text = "Cuotas:"
            Me.lblCuotas.Location = New System.Drawing.Point(320, 24)
            Me.lblCuotas.AutoSize = True
            Me.nudCuotas.Location = New System.Drawing.Point(370, 20)
            Me.nudCuotas.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.nudCuotas.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
            Me.nudCuotas.Value = New Decimal(New Integer() {1, 0, 0, 0})
            Me.nudCuotas.Size = New System.Drawing.Size(50, 20)
            Me.btnAgregarPago.Text = "Agregar"
            Me.btnAgregarPago.Location = New System.Drawing.Point(440, 18)
            Me.btnQuitarPago.Text = "Quitar"
            Me.btnQuitarPago.Location = New System.Drawing.Point(525, 18)
            Me.dgvPagos.AllowUserToAddRows = False
            Me.dgvPagos.AllowUserToDeleteRows = False
            Me.dgvPagos.ReadOnly = True
            Me.dgvPagos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvPagos.Location = New System.Drawing.Point(10, 50)
            Me.dgvPagos.Size = New System.Drawing.Size(640, 110)
            Me.dgvPagos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFormaPago, Me.colImporte, Me.colTotal})
            Me.colFormaPago.DataPropertyName = "vFormaPago"
            Me.colFormaPago.HeaderText = "Forma de pago"
            Me.colFormaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colImporte.DataPropertyName = "importe"
            Me.colImporte.HeaderText = "Importe"
            Me.colImporte.DefaultCellStyle.Format = "N2"
            Me.colTotal.DataPropertyName = "v_total"
            Me.colTotal.HeaderText = "Total $"
            Me.colTotal.DefaultCellStyle.Format = "N2"
            '
            'totales y botones
            '
            Me.lblTotal.Location = New System.Drawing.Point(12, 498)
            Me.lblTotal.Size = New System.Drawing.Size(200, 20)
            Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
            Me.lblDiferencia.Location = New System.Drawing.Point(220, 498)
            Me.lblDiferencia.Size = New System.Drawing.Size(220, 20)
            Me.lblDiferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
            Me.btnGuardar.Text = "Guardar"
            Me.btnGuardar.Location = New System.Drawing.Point(496, 494)
            Me.btnGuardar.Size = New System.Drawing.Size(85, 28)
            Me.btnSalir.Text = "Salir"
            Me.btnSalir.Location = New System.Drawing.Point(587, 494)
            Me.btnSalir.Size = New System.Drawing.Size(85, 28)
            '
            'FrmNotaCD
            '
            Me.ClientSize = New System.Drawing.Size(684, 534)
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTitulo, Me.gbxDatos, Me.gbxLineas, Me.gbxPagos, Me.lblTotal, Me.lblDiferencia, Me.btnGuardar, Me.btnSalir})
            Me.Name = "FrmNotaCD"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Nota"
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dgvPagos, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudCuotas, System.ComponentModel.ISupportInitialize).EndInit()
            Me.gbxDatos.ResumeLayout(False)
            Me.gbxDatos.PerformLayout()
            Me.gbxLineas.ResumeLayout(False)
            Me.gbxPagos.ResumeLayout(False)
            Me.gbxPagos.PerformLayout()
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents lblTitulo As System.Windows.Forms.Label
        Friend WithEvents gbxDatos As System.Windows.Forms.GroupBox
        Friend WithEvents lblTipo As System.Windows.Forms.Label
        Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
        Friend WithEvents lblPtoVta As System.Windows.Forms.Label
        Friend WithEvents cbxPtoVta As System.Windows.Forms.ComboBox
        Friend WithEvents lblNro As System.Windows.Forms.Label
        Friend WithEvents lblSuc As System.Windows.Forms.Label
        Friend WithEvents txtNroFact As System.Windows.Forms.TextBox
        Friend WithEvents lblFecha As System.Windows.Forms.Label
        Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
        Friend WithEvents lblObservacion As System.Windows.Forms.Label
        Friend WithEvents txtObservacion As System.Windows.Forms.TextBox
        Friend WithEvents gbxLineas As System.Windows.Forms.GroupBox
        Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCantidad As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colPrecio As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colSubtotal As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents btnAgregarConcepto As System.Windows.Forms.Button
        Friend WithEvents btnQuitarConcepto As System.Windows.Forms.Button
        Friend WithEvents gbxPagos As System.Windows.Forms.GroupBox
        Friend WithEvents cbxFormaPago As System.Windows.Forms.ComboBox
        Friend WithEvents txtImporte As System.Windows.Forms.TextBox
        Friend WithEvents lblCuotas As System.Windows.Forms.Label
        Friend WithEvents nudCuotas As System.Windows.Forms.NumericUpDown
        Friend WithEvents btnAgregarPago As System.Windows.Forms.Button
        Friend WithEvents btnQuitarPago As System.Windows.Forms.Button
        Friend WithEvents dgvPagos As System.Windows.Forms.DataGridView
        Friend WithEvents colFormaPago As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colImporte As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colTotal As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents lblTotal As System.Windows.Forms.Label
        Friend WithEvents lblDiferencia As System.Windows.Forms.Label
        Friend WithEvents btnGuardar As System.Windows.Forms.Button
        Friend WithEvents btnSalir As System.Windows.Forms.Button
    End Class
End Namespace
