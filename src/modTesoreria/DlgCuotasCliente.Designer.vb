Namespace Global.modTesoreria
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class DlgCuotasCliente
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
            Me.dgvCuotas = New System.Windows.Forms.DataGridView()
            Me.colSeleccion = New System.Windows.Forms.DataGridViewCheckBoxColumn()
            Me.colComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCuota = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colVencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colSaldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colImporteTomar = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.lblTotal = New System.Windows.Forms.Label()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvCuotas, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.dgvCuotas.AllowUserToAddRows = False
            Me.dgvCuotas.AllowUserToDeleteRows = False
            Me.dgvCuotas.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvCuotas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeleccion, Me.colComprobante, Me.colCuota, Me.colCuotas, Me.colVencimiento, Me.colSaldo, Me.colImporteTomar})
            Me.dgvCuotas.Location = New System.Drawing.Point(12, 12)
            Me.dgvCuotas.Name = "dgvCuotas"
            Me.dgvCuotas.RowHeadersVisible = False
            Me.dgvCuotas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvCuotas.Size = New System.Drawing.Size(600, 300)
            Me.dgvCuotas.TabIndex = 0
            Me.colSeleccion.HeaderText = ""
            Me.colSeleccion.Name = "colSeleccion"
            Me.colSeleccion.Width = 30
            Me.colComprobante.DataPropertyName = "comprobante"
            Me.colComprobante.HeaderText = "Comprobante"
            Me.colComprobante.Name = "colComprobante"
            Me.colComprobante.ReadOnly = True
            Me.colComprobante.Width = 130
            Me.colCuota.DataPropertyName = "cuota"
            Me.colCuota.HeaderText = "Cuota"
            Me.colCuota.Name = "colCuota"
            Me.colCuota.ReadOnly = True
            Me.colCuota.Width = 50
            Me.colCuotas.DataPropertyName = "cuotas"
            Me.colCuotas.HeaderText = "De"
            Me.colCuotas.Name = "colCuotas"
            Me.colCuotas.ReadOnly = True
            Me.colCuotas.Width = 40
            Me.colVencimiento.DataPropertyName = "vencimiento"
            Me.colVencimiento.DefaultCellStyle.Format = "d"
            Me.colVencimiento.HeaderText = "Vencimiento"
            Me.colVencimiento.Name = "colVencimiento"
            Me.colVencimiento.ReadOnly = True
            Me.colSaldo.DataPropertyName = "v_Importe"
            Me.colSaldo.DefaultCellStyle.Format = "C2"
            Me.colSaldo.HeaderText = "Saldo"
            Me.colSaldo.Name = "colSaldo"
            Me.colSaldo.ReadOnly = True
            Me.colImporteTomar.HeaderText = "Importe a tomar"
            Me.colImporteTomar.Name = "colImporteTomar"
            Me.lblTotal.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
            Me.lblTotal.AutoSize = True
            Me.lblTotal.Location = New System.Drawing.Point(12, 325)
            Me.lblTotal.Name = "lblTotal"
            Me.btnAceptar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Location = New System.Drawing.Point(456, 320)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
            Me.btnAceptar.TabIndex = 1
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.Location = New System.Drawing.Point(537, 320)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
            Me.btnCancelar.TabIndex = 2
            Me.btnCancelar.Text = "Cancelar"
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(624, 355)
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgvCuotas, Me.lblTotal, Me.btnAceptar, Me.btnCancelar})
            Me.MinimizeBox = False
            Me.Name = "DlgCuotasCliente"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Cuotas del Cliente"
            CType(Me.dgvCuotas, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents dgvCuotas As System.Windows.Forms.DataGridView
        Friend WithEvents colSeleccion As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents colComprobante As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCuota As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCuotas As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colVencimiento As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colSaldo As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colImporteTomar As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents lblTotal As System.Windows.Forms.Label
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
