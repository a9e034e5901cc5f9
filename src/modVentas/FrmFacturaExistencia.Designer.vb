Namespace Global.modVentas
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmFacturaExistencia
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.gbxLineas = New System.Windows.Forms.GroupBox()
            Me.gbxLineas.Name = "gbxLineas"
            Me.lblDeposito = New System.Windows.Forms.Label()
            Me.lblDeposito.Name = "lblDeposito"
            Me.cbxDeposito = New System.Windows.Forms.ComboBox()
            Me.cbxDeposito.Name = "cbxDeposito"
            Me.lblCodigo = New System.Windows.Forms.Label()
            Me.lblCodigo.Name = "lblCodigo"
            Me.txtCodigo = New System.Windows.Forms.TextBox()
            Me.txtCodigo.Name = "txtCodigo"
            Me.nudCantidad = New System.Windows.Forms.NumericUpDown()
            Me.nudCantidad.Name = "nudCantidad"
            Me.btnAgregar = New System.Windows.Forms.Button()
            Me.btnAgregar.Name = "btnAgregar"
            Me.btnQuitar = New System.Windows.Forms.Button()
            Me.btnQuitar.Name = "btnQuitar"
            Me.dgvLineas = New System.Windows.Forms.DataGridView()
            Me.dgvLineas.Name = "dgvLineas"
            Me.colCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCodigo.Name = "colCodigo"
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion.Name = "colDescripcion"
            Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colId.Name = "colId"
            Me.colPrecio = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colPrecio.Name = "colPrecio"
            Me.lblTipo = New System.Windows.Forms.Label()
            Me.lblTipo.Name = "lblTipo"
            Me.cbxTipo = New System.Windows.Forms.ComboBox()
            Me.cbxTipo.Name = "cbxTipo"
            Me.lblFormaPago = New System.Windows.Forms.Label()
            Me.lblFormaPago.Name = "lblFormaPago"
            Me.cbxFormaPago = New System.Windows.Forms.ComboBox()
            Me.cbxFormaPago.Name = "cbxFormaPago"
            Me.lblCuotas = New System.Windows.Forms.Label()
            Me.lblCuotas.Name = "lblCuotas"
            Me.nudCuotas = New System.Windows.Forms.NumericUpDown()
            Me.nudCuotas.Name = "nudCuotas"
            Me.txtObservacion = New System.Windows.Forms.TextBox()
            Me.txtObservacion.Name = "txtObservacion"
            Me.lblTotal = New System.Windows.Forms.Label()
            Me.lblTotal.Name = "lblTotal"
            Me.btnGuardar = New System.Windows.Forms.Button()
            Me.btnGuardar.Name = "btnGuardar"
            Me.btnSalir = New System.Windows.Forms.Button()
            Me.btnSalir.Name = "btnSalir"
            CType(Me.nudCantidad, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudCuotas, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.gbxLineas.SuspendLayout()
            Me.SuspendLayout()
            Me.gbxLineas.Text = "Productos"
            Me.gbxLineas.Location = New System.Drawing.Point(12, 12)
            Me.gbxLineas.Size = New System.Drawing.Size(660, 300)
            Me.gbxLineas.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDeposito, Me.cbxDeposito, Me.lblCodigo, Me.txtCodigo, Me.nudCantidad, Me.btnAgregar, Me.btnQuitar, Me.dgvLineas})
            Me.lblDeposito.Text = "Depósito:"
            Me.lblDeposito.AutoSize = True
            Me.lblDeposito.Location = New System.Drawing.Point(10, 24)
            Me.cbxDeposito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxDeposito.Location = New System.Drawing.Point(70, 20)
            Me.cbxDeposito.Size = New System.Drawing.Size(180, 21)
            Me.lblCodigo.Text = "Código:"
            Me.lblCodigo.AutoSize = True
            Me.lblCodigo.Location = New System.Drawing.Point(260, 24)
            Me.txtCodigo.Location = New System.Drawing.Point(310, 20)
            Me.txtCodigo.Size = New System.Drawing.Size(110, 20)
            Me.nudCantidad.Location = New System.Drawing.Point(428, 20)
            Me.nudCantidad.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.nudCantidad.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
            Me.nudCantidad.Value = New Decimal(New Integer() {1, 0, 0, 0})
            Me.nudCantidad.Size = New System.Drawing.Size(60, 20)
            Me.btnAgregar.Text = "Agregar"
            Me.btnAgregar.Location = New System.Drawing.Point(496, 18)
            Me.btnQuitar.Text = "Quitar"
            Me.btnQuitar.Location = New System.Drawing.Point(578, 18)
            Me.dgvLineas.AllowUserToAddRows = False
            Me.dgvLineas.ReadOnly = True
            Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvLineas.Location = New System.Drawing.Point(10, 50)
            Me.dgvLineas.Size = New System.Drawing.Size(640, 240)
            Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodigo, Me.colDescripcion, Me.colId, Me.colPrecio})
            Me.colCodigo.DataPropertyName = "cod_bar"
            Me.colCodigo.HeaderText = "Código"
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Producto"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colId.DataPropertyName = "producto_stk_id"
            Me.colId.HeaderText = "ID"
            Me.colPrecio.DataPropertyName = "precio"
            Me.colPrecio.HeaderText = "Precio"
            Me.colPrecio.DefaultCellStyle.Format = "N2"
            Me.lblTipo.Text = "Tipo:"
            Me.lblTipo.AutoSize = True
            Me.lblTipo.Location = New System.Drawing.Point(12, 326)
            Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxTipo.Location = New System.Drawing.Point(50, 322)
            Me.cbxTipo.Size = New System.Drawing.Size(50, 21)
            Me.lblFormaPago.Text = "Pago:"
            Me.lblFormaPago.AutoSize = True
            Me.lblFormaPago.Location = New System.Drawing.Point(110, 326)
            Me.cbxFormaPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxFormaPago.Location = New System.Drawing.Point(150, 322)
            Me.cbxFormaPago.Size = New System.Drawing.Size(180, 21)
            Me.lblCuotas.Text = "Cuotas:"
            Me.lblCuotas.AutoSize = True
            Me.lblCuotas.Location = New System.Drawing.Point(340, 326)
            Me.nudCuotas.Location = New System.Drawing.Point(390, 322)
            Me.nudCuotas.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.nudCuotas.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
            Me.nudCuotas.Value = New Decimal(New Integer() {1, 0, 0, 0})
            Me.nudCuotas.Size = New System.Drawing.Size(50, 20)
            Me.txtObservacion.Location = New System.Drawing.Point(12, 352)
            Me.txtObservacion.Multiline = True
            Me.txtObservacion.Size = New System.Drawing.Size(660, 40)
            Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
            Me.lblTotal.Location = New System.Drawing.Point(12, 404)
            Me.lblTotal.Size = New System.Drawing.Size(400, 20)
            Me.btnGuardar.Text = "Guardar"
            Me.btnGuardar.Location = New System.Drawing.Point(496, 400)
            Me.btnGuardar.Size = New System.Drawing.Size(85, 28)
            Me.btnSalir.Text = "Salir"
            Me.btnSalir.Location = New System.Drawing.Point(587, 400)
            Me.btnSalir.Size = New System.Drawing.Size(85, 28)
            Me.ClientSize = New System.Drawing.Size(684, 440)
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbxLineas, Me.lblTipo, Me.cbxTipo, Me.lblFormaPago, Me.cbxFormaPago, Me.lblCuotas, Me.nudCuotas, Me.txtObservacion, Me.lblTotal, Me.btnGuardar, Me.btnSalir})
            Me.Name = "FrmFacturaExistencia"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Factura mayorista"
            CType(Me.nudCantidad, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudCuotas, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
            Me.gbxLineas.ResumeLayout(False)
            Me.gbxLineas.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents gbxLineas As System.Windows.Forms.GroupBox
        Friend WithEvents lblDeposito As System.Windows.Forms.Label
        Friend WithEvents cbxDeposito As System.Windows.Forms.ComboBox
        Friend WithEvents lblCodigo As System.Windows.Forms.Label
        Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
        Friend WithEvents nudCantidad As System.Windows.Forms.NumericUpDown
        Friend WithEvents btnAgregar As System.Windows.Forms.Button
        Friend WithEvents btnQuitar As System.Windows.Forms.Button
        Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
        Friend WithEvents colCodigo As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colPrecio As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents lblTipo As System.Windows.Forms.Label
        Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
        Friend WithEvents lblFormaPago As System.Windows.Forms.Label
        Friend WithEvents cbxFormaPago As System.Windows.Forms.ComboBox
        Friend WithEvents lblCuotas As System.Windows.Forms.Label
        Friend WithEvents nudCuotas As System.Windows.Forms.NumericUpDown
        Friend WithEvents txtObservacion As System.Windows.Forms.TextBox
        Friend WithEvents lblTotal As System.Windows.Forms.Label
        Friend WithEvents btnGuardar As System.Windows.Forms.Button
        Friend WithEvents btnSalir As System.Windows.Forms.Button
    End Class
End Namespace
