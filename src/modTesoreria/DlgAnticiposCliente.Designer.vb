Namespace Global.modTesoreria
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class DlgAnticiposCliente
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
            Me.dgvAnticipos = New System.Windows.Forms.DataGridView()
            Me.colSeleccion = New System.Windows.Forms.DataGridViewCheckBoxColumn()
            Me.colComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colIva = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvAnticipos, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.dgvAnticipos.AllowUserToAddRows = False
            Me.dgvAnticipos.AllowUserToDeleteRows = False
            Me.dgvAnticipos.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvAnticipos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeleccion, Me.colComprobante, Me.colDescripcion, Me.colIva, Me.colImporte})
            Me.dgvAnticipos.Location = New System.Drawing.Point(12, 12)
            Me.dgvAnticipos.Name = "dgvAnticipos"
            Me.dgvAnticipos.RowHeadersVisible = False
            Me.dgvAnticipos.Size = New System.Drawing.Size(560, 250)
            Me.dgvAnticipos.TabIndex = 0
            Me.colSeleccion.HeaderText = ""
            Me.colSeleccion.Name = "colSeleccion"
            Me.colSeleccion.Width = 30
            Me.colComprobante.HeaderText = "Comprobante"
            Me.colComprobante.Name = "colComprobante"
            Me.colComprobante.ReadOnly = True
            Me.colComprobante.Width = 130
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Descripción"
            Me.colDescripcion.Name = "colDescripcion"
            Me.colDescripcion.ReadOnly = True
            Me.colDescripcion.Width = 220
            Me.colIva.DataPropertyName = "iva"
            Me.colIva.HeaderText = "IVA %"
            Me.colIva.Name = "colIva"
            Me.colIva.ReadOnly = True
            Me.colIva.Width = 50
            Me.colImporte.DataPropertyName = "precio"
            Me.colImporte.DefaultCellStyle.Format = "C2"
            Me.colImporte.HeaderText = "Disponible"
            Me.colImporte.Name = "colImporte"
            Me.colImporte.ReadOnly = True
            Me.btnAceptar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Location = New System.Drawing.Point(416, 270)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
            Me.btnAceptar.TabIndex = 1
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.Location = New System.Drawing.Point(497, 270)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
            Me.btnCancelar.TabIndex = 2
            Me.btnCancelar.Text = "Cancelar"
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(584, 305)
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgvAnticipos, Me.btnAceptar, Me.btnCancelar})
            Me.MinimizeBox = False
            Me.Name = "DlgAnticiposCliente"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Anticipos del Cliente"
            CType(Me.dgvAnticipos, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents dgvAnticipos As System.Windows.Forms.DataGridView
        Friend WithEvents colSeleccion As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents colComprobante As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colIva As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colImporte As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
