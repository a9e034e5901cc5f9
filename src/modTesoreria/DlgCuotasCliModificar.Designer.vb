Namespace Global.modTesoreria
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class DlgCuotasCliModificar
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
            Me.colComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCuota = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDebe = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colHaber = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colSaldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colVencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.btnGuardar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvCuotas, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.dgvCuotas.AllowUserToAddRows = False
            Me.dgvCuotas.AllowUserToDeleteRows = False
            Me.dgvCuotas.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvCuotas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colComprobante, Me.colCuota, Me.colCuotas, Me.colDebe, Me.colHaber, Me.colSaldo, Me.colVencimiento})
            Me.dgvCuotas.Location = New System.Drawing.Point(12, 12)
            Me.dgvCuotas.Name = "dgvCuotas"
            Me.dgvCuotas.RowHeadersVisible = False
            Me.dgvCuotas.Size = New System.Drawing.Size(640, 300)
            Me.dgvCuotas.TabIndex = 0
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
            Me.colDebe.DataPropertyName = "debe"
            Me.colDebe.DefaultCellStyle.Format = "C2"
            Me.colDebe.HeaderText = "Debe"
            Me.colDebe.Name = "colDebe"
            Me.colDebe.ReadOnly = True
            Me.colHaber.DataPropertyName = "haber"
            Me.colHaber.DefaultCellStyle.Format = "C2"
            Me.colHaber.HeaderText = "Haber"
            Me.colHaber.Name = "colHaber"
            Me.colHaber.ReadOnly = True
            Me.colSaldo.DataPropertyName = "v_Importe"
            Me.colSaldo.DefaultCellStyle.Format = "C2"
            Me.colSaldo.HeaderText = "Saldo"
            Me.colSaldo.Name = "colSaldo"
            Me.colSaldo.ReadOnly = True
            Me.colVencimiento.DataPropertyName = "vencimiento"
            Me.colVencimiento.DefaultCellStyle.Format = "d"
            Me.colVencimiento.HeaderText = "Vencimiento"
            Me.colVencimiento.Name = "colVencimiento"
            Me.btnGuardar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnGuardar.Location = New System.Drawing.Point(496, 320)
            Me.btnGuardar.Name = "btnGuardar"
            Me.btnGuardar.Size = New System.Drawing.Size(75, 23)
            Me.btnGuardar.TabIndex = 1
            Me.btnGuardar.Text = "Guardar"
            Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.Location = New System.Drawing.Point(577, 320)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
            Me.btnCancelar.TabIndex = 2
            Me.btnCancelar.Text = "Cancelar"
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(664, 355)
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgvCuotas, Me.btnGuardar, Me.btnCancelar})
            Me.MinimizeBox = False
            Me.Name = "DlgCuotasCliModificar"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Modificar Cuotas"
            CType(Me.dgvCuotas, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents dgvCuotas As System.Windows.Forms.DataGridView
        Friend WithEvents colComprobante As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCuota As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCuotas As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDebe As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colHaber As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colSaldo As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colVencimiento As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents btnGuardar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
