Namespace Global.modStock
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmRemitoCantidad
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
            Me.lblNumero = New System.Windows.Forms.Label()
            Me.lblOrigen = New System.Windows.Forms.Label()
            Me.cbxDepositoOrigen = New System.Windows.Forms.ComboBox()
            Me.lblDestino = New System.Windows.Forms.Label()
            Me.cbxDestino = New System.Windows.Forms.ComboBox()
            Me.lblCantidad = New System.Windows.Forms.Label()
            Me.nudCantidad = New System.Windows.Forms.NumericUpDown()
            Me.btnAgregar = New System.Windows.Forms.Button()
            Me.btnQuitar = New System.Windows.Forms.Button()
            Me.dgvLineas = New System.Windows.Forms.DataGridView()
            Me.colProducto = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDisponible = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.lblObservaciones = New System.Windows.Forms.Label()
            Me.txtObservaciones = New System.Windows.Forms.TextBox()
            Me.btnConfirmar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.nudCantidad, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.lblNumero.AutoSize = True
            Me.lblNumero.Location = New System.Drawing.Point(12, 12)
            Me.lblNumero.Name = "lblNumero"
            Me.lblNumero.Text = ""
            Me.lblNumero.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold)
            Me.lblOrigen.AutoSize = True
            Me.lblOrigen.Location = New System.Drawing.Point(12, 44)
            Me.lblOrigen.Name = "lblOrigen"
            Me.lblOrigen.Text = "Depósito origen:"
            Me.cbxDepositoOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxDepositoOrigen.Location = New System.Drawing.Point(130, 41)
            Me.cbxDepositoOrigen.Size = New System.Drawing.Size(220, 21)
            Me.cbxDepositoOrigen.Name = "cbxDepositoOrigen"
            Me.cbxDepositoOrigen.TabIndex = 0
            Me.lblDestino.AutoSize = True
            Me.lblDestino.Location = New System.Drawing.Point(370, 44)
            Me.lblDestino.Name = "lblDestino"
            Me.lblDestino.Text = "Destino:"
            Me.cbxDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxDestino.Location = New System.Drawing.Point(470, 41)
            Me.cbxDestino.Size = New System.Drawing.Size(218, 21)
            Me.cbxDestino.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.cbxDestino.Name = "cbxDestino"
            Me.cbxDestino.TabIndex = 1
            Me.lblCantidad.AutoSize = True
            Me.lblCantidad.Location = New System.Drawing.Point(12, 76)
            Me.lblCantidad.Name = "lblCantidad"
            Me.lblCantidad.Text = "Cantidad:"
            Me.nudCantidad.Location = New System.Drawing.Point(130, 73)
            Me.nudCantidad.Size = New System.Drawing.Size(80, 20)
            Me.nudCantidad.Name = "nudCantidad"
            Me.nudCantidad.TabIndex = 2
            Me.nudCantidad.DecimalPlaces = 2
            Me.nudCantidad.Minimum = 0
            Me.nudCantidad.Maximum = 100000
            Me.nudCantidad.Value = 1
            Me.btnAgregar.Location = New System.Drawing.Point(220, 70)
            Me.btnAgregar.Size = New System.Drawing.Size(110, 25)
            Me.btnAgregar.Name = "btnAgregar"
            Me.btnAgregar.Text = "Agregar Producto"
            Me.btnAgregar.TabIndex = 3
            Me.btnQuitar.Location = New System.Drawing.Point(336, 70)
            Me.btnQuitar.Size = New System.Drawing.Size(75, 25)
            Me.btnQuitar.Name = "btnQuitar"
            Me.btnQuitar.Text = "Quitar"
            Me.btnQuitar.TabIndex = 4
            Me.dgvLineas.AllowUserToAddRows = False
            Me.dgvLineas.AllowUserToDeleteRows = False
            Me.dgvLineas.AllowUserToResizeRows = False
            Me.dgvLineas.RowHeadersVisible = False
            Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvLineas.ReadOnly = True
            Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colProducto, Me.colCantidad, Me.colDisponible})
            Me.dgvLineas.Location = New System.Drawing.Point(12, 104)
            Me.dgvLineas.Size = New System.Drawing.Size(676, 250)
            Me.dgvLineas.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvLineas.Name = "dgvLineas"
            Me.dgvLineas.TabIndex = 5
            Me.colProducto.DataPropertyName = "descripcion"
            Me.colProducto.HeaderText = "Producto"
            Me.colProducto.Name = "colProducto"
            Me.colProducto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colCantidad.DataPropertyName = "cantidad"
            Me.colCantidad.HeaderText = "Cantidad"
            Me.colCantidad.Name = "colCantidad"
            Me.colCantidad.Width = 90
            Me.colCantidad.DefaultCellStyle.Format = "N2"
            Me.colCantidad.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Me.colDisponible.DataPropertyName = "disponible"
            Me.colDisponible.HeaderText = "Disponible"
            Me.colDisponible.Name = "colDisponible"
            Me.colDisponible.Width = 90
            Me.colDisponible.DefaultCellStyle.Format = "N2"
            Me.colDisponible.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Me.lblObservaciones.AutoSize = True
            Me.lblObservaciones.Location = New System.Drawing.Point(12, 366)
            Me.lblObservaciones.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
            Me.lblObservaciones.Name = "lblObservaciones"
            Me.lblObservaciones.Text = "Observaciones:"
            Me.txtObservaciones.Location = New System.Drawing.Point(110, 363)
            Me.txtObservaciones.Size = New System.Drawing.Size(578, 50)
            Me.txtObservaciones.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.txtObservaciones.Name = "txtObservaciones"
            Me.txtObservaciones.TabIndex = 6
            Me.txtObservaciones.Multiline = True
            Me.txtObservaciones.MaxLength = 255
            Me.btnConfirmar.Location = New System.Drawing.Point(532, 422)
            Me.btnConfirmar.Size = New System.Drawing.Size(75, 25)
            Me.btnConfirmar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnConfirmar.Name = "btnConfirmar"
            Me.btnConfirmar.Text = "Confirmar"
            Me.btnConfirmar.TabIndex = 7
            Me.btnConfirmar.Enabled = False
            Me.btnCancelar.Location = New System.Drawing.Point(613, 422)
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Text = "Cancelar"
            Me.btnCancelar.TabIndex = 8
            Me.Controls.Add(Me.lblNumero)
            Me.Controls.Add(Me.lblOrigen)
            Me.Controls.Add(Me.cbxDepositoOrigen)
            Me.Controls.Add(Me.lblDestino)
            Me.Controls.Add(Me.cbxDestino)
            Me.Controls.Add(Me.lblCantidad)
            Me.Controls.Add(Me.nudCantidad)
            Me.Controls.Add(Me.btnAgregar)
            Me.Controls.Add(Me.btnQuitar)
            Me.Controls.Add(Me.dgvLineas)
            Me.Controls.Add(Me.lblObservaciones)
            Me.Controls.Add(Me.txtObservaciones)
            Me.Controls.Add(Me.btnConfirmar)
            Me.Controls.Add(Me.btnCancelar)
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(700, 460)
            Me.Name = "FrmRemitoCantidad"
            Me.Text = "Nuevo Remito"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.MinimizeBox = False
            Me.CancelButton = Me.btnCancelar
            CType(Me.nudCantidad, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblNumero As System.Windows.Forms.Label
        Friend WithEvents lblOrigen As System.Windows.Forms.Label
        Friend WithEvents cbxDepositoOrigen As System.Windows.Forms.ComboBox
        Friend WithEvents lblDestino As System.Windows.Forms.Label
        Friend WithEvents cbxDestino As System.Windows.Forms.ComboBox
        Friend WithEvents lblCantidad As System.Windows.Forms.Label
        Friend WithEvents nudCantidad As System.Windows.Forms.NumericUpDown
        Friend WithEvents btnAgregar As System.Windows.Forms.Button
        Friend WithEvents btnQuitar As System.Windows.Forms.Button
        Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
        Friend WithEvents colProducto As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCantidad As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDisponible As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents lblObservaciones As System.Windows.Forms.Label
        Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
        Friend WithEvents btnConfirmar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
