Namespace Global.modStock
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class DlgProductoStkDeposito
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
            Me.lblBuscar = New System.Windows.Forms.Label()
            Me.txtBuscar = New System.Windows.Forms.TextBox()
            Me.btnBuscar = New System.Windows.Forms.Button()
            Me.lblDeposito = New System.Windows.Forms.Label()
            Me.dgvStock = New System.Windows.Forms.DataGridView()
            Me.colCodBar = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDeposito = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colPrecio = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCosto = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.lblResultado = New System.Windows.Forms.Label()
            Me.lblCantidad = New System.Windows.Forms.Label()
            Me.nudCantidad = New System.Windows.Forms.NumericUpDown()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudCantidad, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.lblBuscar.AutoSize = True
            Me.lblBuscar.Location = New System.Drawing.Point(12, 15)
            Me.lblBuscar.Name = "lblBuscar"
            Me.lblBuscar.Text = "Descripción / Código / ID:"
            Me.txtBuscar.Location = New System.Drawing.Point(160, 12)
            Me.txtBuscar.Size = New System.Drawing.Size(400, 20)
            Me.txtBuscar.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.txtBuscar.Name = "txtBuscar"
            Me.txtBuscar.TabIndex = 0
            Me.btnBuscar.Location = New System.Drawing.Point(566, 10)
            Me.btnBuscar.Size = New System.Drawing.Size(80, 24)
            Me.btnBuscar.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnBuscar.Name = "btnBuscar"
            Me.btnBuscar.Text = "Buscar"
            Me.btnBuscar.TabIndex = 1
            Me.lblDeposito.AutoSize = True
            Me.lblDeposito.Location = New System.Drawing.Point(12, 40)
            Me.lblDeposito.Name = "lblDeposito"
            Me.lblDeposito.Text = ""
            Me.dgvStock.AllowUserToAddRows = False
            Me.dgvStock.AllowUserToDeleteRows = False
            Me.dgvStock.AllowUserToResizeRows = False
            Me.dgvStock.RowHeadersVisible = False
            Me.dgvStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvStock.ReadOnly = True
            Me.dgvStock.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodBar, Me.colDescripcion, Me.colDeposito, Me.colCantidad, Me.colPrecio, Me.colCosto})
            Me.dgvStock.Location = New System.Drawing.Point(12, 60)
            Me.dgvStock.Size = New System.Drawing.Size(736, 330)
            Me.dgvStock.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvStock.Name = "dgvStock"
            Me.dgvStock.TabIndex = 2
            Me.colCodBar.DataPropertyName = "cod_bar"
            Me.colCodBar.HeaderText = "Cód. Barra"
            Me.colCodBar.Name = "colCodBar"
            Me.colCodBar.Width = 130
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Producto"
            Me.colDescripcion.Name = "colDescripcion"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colDeposito.DataPropertyName = "v_Deposito"
            Me.colDeposito.HeaderText = "Depósito"
            Me.colDeposito.Name = "colDeposito"
            Me.colDeposito.Width = 120
            Me.colCantidad.DataPropertyName = "cantidad"
            Me.colCantidad.HeaderText = "Stock"
            Me.colCantidad.Name = "colCantidad"
            Me.colCantidad.Width = 60
            Me.colCantidad.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Me.colPrecio.DataPropertyName = "precio"
            Me.colPrecio.HeaderText = "Precio"
            Me.colPrecio.Name = "colPrecio"
            Me.colPrecio.Width = 90
            Me.colPrecio.DefaultCellStyle.Format = "N2"
            Me.colPrecio.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Me.colCosto.DataPropertyName = "costo"
            Me.colCosto.HeaderText = "Costo"
            Me.colCosto.Name = "colCosto"
            Me.colCosto.Width = 90
            Me.colCosto.DefaultCellStyle.Format = "N2"
            Me.colCosto.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Me.lblResultado.AutoSize = True
            Me.lblResultado.Location = New System.Drawing.Point(12, 404)
            Me.lblResultado.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
            Me.lblResultado.Name = "lblResultado"
            Me.lblResultado.Text = ""
            Me.lblCantidad.AutoSize = True
            Me.lblCantidad.Location = New System.Drawing.Point(300, 404)
            Me.lblCantidad.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.lblCantidad.Name = "lblCantidad"
            Me.lblCantidad.Text = "Cantidad:"
            Me.nudCantidad.Location = New System.Drawing.Point(365, 401)
            Me.nudCantidad.Size = New System.Drawing.Size(70, 20)
            Me.nudCantidad.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.nudCantidad.Name = "nudCantidad"
            Me.nudCantidad.TabIndex = 3
            Me.nudCantidad.Minimum = 1
            Me.nudCantidad.Maximum = 10000
            Me.nudCantidad.Value = 1
            Me.btnAceptar.Location = New System.Drawing.Point(592, 398)
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Text = "Aceptar"
            Me.btnAceptar.TabIndex = 4
            Me.btnCancelar.Location = New System.Drawing.Point(673, 398)
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Text = "Cancelar"
            Me.btnCancelar.TabIndex = 5
            Me.Controls.Add(Me.lblBuscar)
            Me.Controls.Add(Me.txtBuscar)
            Me.Controls.Add(Me.btnBuscar)
            Me.Controls.Add(Me.lblDeposito)
            Me.Controls.Add(Me.dgvStock)
            Me.Controls.Add(Me.lblResultado)
            Me.Controls.Add(Me.lblCantidad)
            Me.Controls.Add(Me.nudCantidad)
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(760, 440)
            Me.Name = "DlgProductoStkDeposito"
            Me.Text = "Buscar Stock"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.MinimizeBox = False
            Me.CancelButton = Me.btnCancelar
            CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudCantidad, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblBuscar As System.Windows.Forms.Label
        Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
        Friend WithEvents btnBuscar As System.Windows.Forms.Button
        Friend WithEvents lblDeposito As System.Windows.Forms.Label
        Friend WithEvents dgvStock As System.Windows.Forms.DataGridView
        Friend WithEvents colCodBar As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDeposito As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCantidad As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colPrecio As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCosto As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents lblResultado As System.Windows.Forms.Label
        Friend WithEvents lblCantidad As System.Windows.Forms.Label
        Friend WithEvents nudCantidad As System.Windows.Forms.NumericUpDown
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
