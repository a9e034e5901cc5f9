Namespace Global.modVentas
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmServicios
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.lblBuscar = New System.Windows.Forms.Label()
            Me.lblBuscar.Name = "lblBuscar"
            Me.txtBuscar = New System.Windows.Forms.TextBox()
            Me.txtBuscar.Name = "txtBuscar"
            Me.dgvServicios = New System.Windows.Forms.DataGridView()
            Me.dgvServicios.Name = "dgvServicios"
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion.Name = "colDescripcion"
            Me.colTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colTipo.Name = "colTipo"
            Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colImporte.Name = "colImporte"
            Me.colIva = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colIva.Name = "colIva"
            Me.pnlBotones = New System.Windows.Forms.Panel()
            Me.pnlBotones.Name = "pnlBotones"
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.btnCancelar.Name = "btnCancelar"
            CType(Me.dgvServicios, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.pnlBotones.SuspendLayout()
            Me.SuspendLayout()
            Me.lblBuscar.Text = "Buscar:"
            Me.lblBuscar.Location = New System.Drawing.Point(12, 15)
            Me.lblBuscar.AutoSize = True
            Me.txtBuscar.Location = New System.Drawing.Point(70, 12)
            Me.txtBuscar.Size = New System.Drawing.Size(400, 20)
            Me.txtBuscar.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
            Me.dgvServicios.AllowUserToAddRows = False
            Me.dgvServicios.AllowUserToDeleteRows = False
            Me.dgvServicios.ReadOnly = True
            Me.dgvServicios.MultiSelect = False
            Me.dgvServicios.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvServicios.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDescripcion, Me.colTipo, Me.colImporte, Me.colIva})
            Me.dgvServicios.Location = New System.Drawing.Point(12, 40)
            Me.dgvServicios.Size = New System.Drawing.Size(560, 300)
            Me.dgvServicios.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Servicio"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colTipo.DataPropertyName = "tipo"
            Me.colTipo.HeaderText = "Tipo"
            Me.colImporte.DataPropertyName = "importe"
            Me.colImporte.HeaderText = "Importe"
            Me.colImporte.DefaultCellStyle.Format = "N2"
            Me.colIva.DataPropertyName = "iva"
            Me.colIva.HeaderText = "IVA %"
            Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnlBotones.Height = 40
            Me.pnlBotones.Controls.Add(Me.btnAceptar)
            Me.pnlBotones.Controls.Add(Me.btnCancelar)
            Me.btnAceptar.Text = "Aceptar"
            Me.btnAceptar.Location = New System.Drawing.Point(396, 8)
            Me.btnAceptar.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.btnCancelar.Text = "Cancelar"
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(486, 8)
            Me.btnCancelar.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(584, 391)
            Me.Controls.Add(Me.dgvServicios)
            Me.Controls.Add(Me.txtBuscar)
            Me.Controls.Add(Me.lblBuscar)
            Me.Controls.Add(Me.pnlBotones)
            Me.Name = "FrmServicios"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Servicios"
            CType(Me.dgvServicios, System.ComponentModel.ISupportInitialize).EndInit()
            Me.pnlBotones.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblBuscar As System.Windows.Forms.Label
        Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
        Friend WithEvents dgvServicios As System.Windows.Forms.DataGridView
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colTipo As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colImporte As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colIva As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents pnlBotones As System.Windows.Forms.Panel
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
