Namespace Global.modTesoreria
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmLiquidacionOrden
        Inherits System.Windows.Forms.Form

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
            Me.lblOrden = New System.Windows.Forms.Label()
            Me.lblProveedor = New System.Windows.Forms.Label()
            Me.lblTotal = New System.Windows.Forms.Label()
            Me.cbxFormaPago = New System.Windows.Forms.ComboBox()
            Me.txtImporte = New System.Windows.Forms.TextBox()
            Me.btnAgregar = New System.Windows.Forms.Button()
            Me.btnQuitar = New System.Windows.Forms.Button()
            Me.dgvPagos = New System.Windows.Forms.DataGridView()
            Me.colFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.lblPendiente = New System.Windows.Forms.Label()
            Me.btnConfirmar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvPagos, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.lblOrden.AutoSize = True
            Me.lblOrden.Location = New System.Drawing.Point(12, 9)
            Me.lblOrden.Name = "lblOrden"
            Me.lblProveedor.AutoSize = True
            Me.lblProveedor.Location = New System.Drawing.Point(12, 29)
            Me.lblProveedor.Name = "lblProveedor"
            Me.lblTotal.AutoSize = True
            Me.lblTotal.Location = New System.Drawing.Point(12, 49)
            Me.lblTotal.Name = "lblTotal"
            Me.cbxFormaPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxFormaPago.Location = New System.Drawing.Point(12, 75)
            Me.cbxFormaPago.Name = "cbxFormaPago"
            Me.cbxFormaPago.Size = New System.Drawing.Size(220, 21)
            Me.cbxFormaPago.TabIndex = 0
            Me.txtImporte.Location = New System.Drawing.Point(238, 75)
            Me.txtImporte.Name = "txtImporte"
            Me.txtImporte.Size = New System.Drawing.Size(100, 20)
            Me.txtImporte.TabIndex = 1
            Me.txtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.btnAgregar.Location = New System.Drawing.Point(344, 74)
            Me.btnAgregar.Name = "btnAgregar"
            Me.btnAgregar.Size = New System.Drawing.Size(75, 23)
            Me.btnAgregar.TabIndex = 2
            Me.btnAgregar.Text = "Agregar"
            Me.btnQuitar.Location = New System.Drawing.Point(344, 103)
            Me.btnQuitar.Name = "btnQuitar"
            Me.btnQuitar.Size = New System.Drawing.Size(75, 23)
            Me.btnQuitar.TabIndex = 4
            Me.btnQuitar.Text = "Quitar"
            Me.dgvPagos.AllowUserToAddRows = False
            Me.dgvPagos.AllowUserToDeleteRows = False
            Me.dgvPagos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFormaPago, Me.colImporte})
            Me.dgvPagos.Location = New System.Drawing.Point(12, 103)
            Me.dgvPagos.Name = "dgvPagos"
            Me.dgvPagos.ReadOnly = True
            Me.dgvPagos.RowHeadersVisible = False
            Me.dgvPagos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvPagos.Size = New System.Drawing.Size(326, 150)
            Me.dgvPagos.TabIndex = 3
            Me.colFormaPago.DataPropertyName = "FormaPago"
            Me.colFormaPago.HeaderText = "Forma de Pago"
            Me.colFormaPago.Name = "colFormaPago"
            Me.colFormaPago.Width = 200
            Me.colImporte.DataPropertyName = "Importe"
            Me.colImporte.DefaultCellStyle.Format = "C2"
            Me.colImporte.HeaderText = "Importe"
            Me.colImporte.Name = "colImporte"
            Me.lblPendiente.AutoSize = True
            Me.lblPendiente.Location = New System.Drawing.Point(12, 262)
            Me.lblPendiente.Name = "lblPendiente"
            Me.btnConfirmar.Location = New System.Drawing.Point(263, 286)
            Me.btnConfirmar.Name = "btnConfirmar"
            Me.btnConfirmar.Size = New System.Drawing.Size(75, 23)
            Me.btnConfirmar.TabIndex = 5
            Me.btnConfirmar.Text = "Confirmar"
            Me.btnCancelar.Location = New System.Drawing.Point(344, 286)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
            Me.btnCancelar.TabIndex = 6
            Me.btnCancelar.Text = "Cancelar"
            Me.AcceptButton = Me.btnAgregar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(431, 321)
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOrden, Me.lblProveedor, Me.lblTotal, Me.cbxFormaPago, Me.txtImporte, Me.btnAgregar,
                                 Me.btnQuitar, Me.dgvPagos, Me.lblPendiente, Me.btnConfirmar, Me.btnCancelar})
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.Name = "FrmLiquidacionOrden"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Liquidación de Orden de Pago"
            CType(Me.dgvPagos, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblOrden As System.Windows.Forms.Label
        Friend WithEvents lblProveedor As System.Windows.Forms.Label
        Friend WithEvents lblTotal As System.Windows.Forms.Label
        Friend WithEvents cbxFormaPago As System.Windows.Forms.ComboBox
        Friend WithEvents txtImporte As System.Windows.Forms.TextBox
        Friend WithEvents btnAgregar As System.Windows.Forms.Button
        Friend WithEvents btnQuitar As System.Windows.Forms.Button
        Friend WithEvents dgvPagos As System.Windows.Forms.DataGridView
        Friend WithEvents colFormaPago As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colImporte As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents lblPendiente As System.Windows.Forms.Label
        Friend WithEvents btnConfirmar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
