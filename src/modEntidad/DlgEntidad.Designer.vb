Namespace Global.modEntidad
    Partial Class DlgEntidad
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.pnlBuscar = New System.Windows.Forms.Panel()
            Me.lblBuscar = New System.Windows.Forms.Label()
            Me.txtBuscar = New System.Windows.Forms.TextBox()
            Me.btnBuscar = New System.Windows.Forms.Button()
            Me.dgvEntidades = New System.Windows.Forms.DataGridView()
            Me.colAyN = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDocumento = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCuil = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDomicilio = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colLocalidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.pnlBotones = New System.Windows.Forms.Panel()
            Me.lblCantidad = New System.Windows.Forms.Label()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvEntidades, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.pnlBuscar.SuspendLayout()
            Me.pnlBotones.SuspendLayout()
            Me.SuspendLayout()
            Me.lblBuscar.Location = New System.Drawing.Point(8, 11)
            Me.lblBuscar.Size = New System.Drawing.Size(210, 18)
            Me.lblBuscar.Text = "Apellido y nombre, DNI o CUIT:"
            Me.txtBuscar.Location = New System.Drawing.Point(220, 8)
            Me.txtBuscar.Name = "txtBuscar"
            Me.txtBuscar.Size = New System.Drawing.Size(280, 20)
            Me.txtBuscar.TabIndex = 0
            Me.btnBuscar.Location = New System.Drawing.Point(506, 6)
            Me.btnBuscar.Name = "btnBuscar"
            Me.btnBuscar.Size = New System.Drawing.Size(75, 24)
            Me.btnBuscar.TabIndex = 1
            Me.btnBuscar.Text = "Buscar"
            Me.pnlBuscar.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblBuscar, Me.txtBuscar, Me.btnBuscar})
            Me.pnlBuscar.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnlBuscar.Height = 38
            Me.pnlBuscar.Name = "pnlBuscar"
            Me.colAyN.DataPropertyName = "AyN"
            Me.colAyN.HeaderText = "Apellido y nombre"
            Me.colAyN.Width = 220
            Me.colDocumento.DataPropertyName = "nro_documento"
            Me.colDocumento.HeaderText = "Documento"
            Me.colCuil.DataPropertyName = "cuil"
            Me.colCuil.HeaderText = "CUIT/CUIL"
            Me.colDomicilio.DataPropertyName = "domicilio"
            Me.colDomicilio.HeaderText = "Domicilio"
            Me.colDomicilio.Width = 180
            Me.colLocalidad.DataPropertyName = "vLocalidad"
            Me.colLocalidad.HeaderText = "Localidad"
            Me.colLocalidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.dgvEntidades.AllowUserToAddRows = False
            Me.dgvEntidades.AllowUserToDeleteRows = False
            Me.dgvEntidades.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAyN, Me.colDocumento, Me.colCuil, Me.colDomicilio, Me.colLocalidad})
            Me.dgvEntidades.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvEntidades.MultiSelect = False
            Me.dgvEntidades.Name = "dgvEntidades"
            Me.dgvEntidades.ReadOnly = True
            Me.dgvEntidades.RowHeadersVisible = False
            Me.dgvEntidades.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvEntidades.TabIndex = 2
            Me.lblCantidad.Location = New System.Drawing.Point(8, 12)
            Me.lblCantidad.Size = New System.Drawing.Size(200, 18)
            Me.btnAceptar.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.btnAceptar.Location = New System.Drawing.Point(589, 7)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(670, 7)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.Text = "Cancelar"
            Me.pnlBotones.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCantidad, Me.btnAceptar, Me.btnCancelar})
            Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnlBotones.Height = 40
            Me.pnlBotones.Name = "pnlBotones"
            Me.Controls.Add(Me.dgvEntidades)
            Me.Controls.Add(Me.pnlBuscar)
            Me.Controls.Add(Me.pnlBotones)
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(754, 400)
            Me.MinimizeBox = False
            Me.Name = "DlgEntidad"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Buscar persona"
            CType(Me.dgvEntidades, System.ComponentModel.ISupportInitialize).EndInit()
            Me.pnlBuscar.ResumeLayout(False)
            Me.pnlBuscar.PerformLayout()
            Me.pnlBotones.ResumeLayout(False)
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents pnlBuscar As System.Windows.Forms.Panel
        Friend WithEvents lblBuscar As System.Windows.Forms.Label
        Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
        Friend WithEvents btnBuscar As System.Windows.Forms.Button
        Friend WithEvents dgvEntidades As System.Windows.Forms.DataGridView
        Friend WithEvents colAyN As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDocumento As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCuil As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDomicilio As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colLocalidad As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents pnlBotones As System.Windows.Forms.Panel
        Friend WithEvents lblCantidad As System.Windows.Forms.Label
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
