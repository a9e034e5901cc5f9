Namespace Global.modVentas
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmContrato
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.tabContratos = New System.Windows.Forms.TabControl()
            Me.tabContratos.Name = "tabContratos"
            Me.tbpContrato = New System.Windows.Forms.TabPage()
            Me.dgvContratos = New System.Windows.Forms.DataGridView()
            Me.dgvContratos.Name = "dgvContratos"
            Me.colNro = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colNro.Name = "colNro"
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion.Name = "colDescripcion"
            Me.colInicio = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colInicio.Name = "colInicio"
            Me.colFin = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colFin.Name = "colFin"
            Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colImporte.Name = "colImporte"
            Me.colActivo = New System.Windows.Forms.DataGridViewCheckBoxColumn()
            Me.colActivo.Name = "colActivo"
            Me.pnlNuevo = New System.Windows.Forms.Panel()
            Me.pnlNuevo.Name = "pnlNuevo"
            Me.lblDescripcion = New System.Windows.Forms.Label()
            Me.lblDescripcion.Name = "lblDescripcion"
            Me.txtDescripcion = New System.Windows.Forms.TextBox()
            Me.txtDescripcion.Name = "txtDescripcion"
            Me.lblInicio = New System.Windows.Forms.Label()
            Me.lblInicio.Name = "lblInicio"
            Me.dtpInicio = New System.Windows.Forms.DateTimePicker()
            Me.dtpInicio.Name = "dtpInicio"
            Me.lblImporte = New System.Windows.Forms.Label()
            Me.lblImporte.Name = "lblImporte"
            Me.txtImporte = New System.Windows.Forms.TextBox()
            Me.txtImporte.Name = "txtImporte"
            Me.btnAgregar = New System.Windows.Forms.Button()
            Me.btnAgregar.Name = "btnAgregar"
            Me.cmsContratos = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.cmsContratos.Name = "cmsContratos"
            Me.mnuBaja = New System.Windows.Forms.ToolStripMenuItem()
            Me.mnuBaja.Name = "mnuBaja"
            Me.tabContratos.SuspendLayout()
            Me.tbpContrato.SuspendLayout()
            CType(Me.dgvContratos, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.pnlNuevo.SuspendLayout()
            Me.SuspendLayout()
            Me.tabContratos.Dock = System.Windows.Forms.DockStyle.Fill
            Me.tabContratos.Controls.Add(Me.tbpContrato)
            Me.tbpContrato.Name = "tbpContrato"
            Me.tbpContrato.Text = "Contratos"
            Me.tbpContrato.Controls.Add(Me.dgvContratos)
            Me.tbpContrato.Controls.Add(Me.pnlNuevo)
            Me.dgvContratos.AllowUserToAddRows = False
            Me.dgvContratos.ReadOnly = True
            Me.dgvContratos.MultiSelect = False
            Me.dgvContratos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvContratos.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvContratos.ContextMenuStrip = Me.cmsContratos
            Me.dgvContratos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNro, Me.colDescripcion, Me.colInicio, Me.colFin, Me.colImporte, Me.colActivo})
            Me.colNro.DataPropertyName = "nro_contrato"
            Me.colNro.HeaderText = "Contrato"
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Descripción"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colInicio.DataPropertyName = "fecha_inicio"
            Me.colInicio.HeaderText = "Desde"
            Me.colInicio.DefaultCellStyle.Format = "d"
            Me.colFin.DataPropertyName = "fecha_fin"
            Me.colFin.HeaderText = "Hasta"
            Me.colFin.DefaultCellStyle.Format = "d"
            Me.colImporte.DataPropertyName = "importe_mensual"
            Me.colImporte.HeaderText = "Importe mensual"
            Me.colImporte.DefaultCellStyle.Format = "N2"
            Me.colActivo.DataPropertyName = "v_Activo"
            Me.colActivo.HeaderText = "Vigente"
            Me.pnlNuevo.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnlNuevo.Height = 36
            Me.pnlNuevo.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDescripcion, Me.txtDescripcion, Me.lblInicio, Me.dtpInicio, Me.lblImporte, Me.txtImporte, Me.btnAgregar})
            Me.lblDescripcion.Text = "Nuevo:"
            Me.lblDescripcion.AutoSize = True
            Me.lblDescripcion.Location = New System.Drawing.Point(6, 11)
            Me.txtDescripcion.Location = New System.Drawing.Point(56, 8)
            Me.txtDescripcion.Size = New System.Drawing.Size(220, 20)
            Me.lblInicio.Text = "Desde:"
            Me.lblInicio.AutoSize = True
            Me.lblInicio.Location = New System.Drawing.Point(284, 11)
            Me.dtpInicio.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.dtpInicio.Location = New System.Drawing.Point(330, 8)
            Me.dtpInicio.Size = New System.Drawing.Size(95, 20)
            Me.lblImporte.Text = "Importe:"
            Me.lblImporte.AutoSize = True
            Me.lblImporte.Location = New System.Drawing.Point(432, 11)
            Me.txtImporte.Location = New System.Drawing.Point(484, 8)
            Me.txtImporte.Size = New System.Drawing.Size(80, 20)
            Me.btnAgregar.Text = "Agregar"
            Me.btnAgregar.Location = New System.Drawing.Point(572, 6)
            Me.cmsContratos.Items.Add(Me.mnuBaja)
            Me.mnuBaja.Text = "Dar de baja"
            Me.ClientSize = New System.Drawing.Size(700, 360)
            Me.Controls.Add(Me.tabContratos)
            Me.Name = "FrmContrato"
            Me.Text = "Contratos"
            Me.tabContratos.ResumeLayout(False)
            Me.tbpContrato.ResumeLayout(False)
            CType(Me.dgvContratos, System.ComponentModel.ISupportInitialize).EndInit()
            Me.pnlNuevo.ResumeLayout(False)
            Me.pnlNuevo.PerformLayout()
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents tabContratos As System.Windows.Forms.TabControl
        Friend WithEvents tbpContrato As System.Windows.Forms.TabPage
        Friend WithEvents dgvContratos As System.Windows.Forms.DataGridView
        Friend WithEvents colNro As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colInicio As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colFin As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colImporte As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colActivo As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents pnlNuevo As System.Windows.Forms.Panel
        Friend WithEvents lblDescripcion As System.Windows.Forms.Label
        Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
        Friend WithEvents lblInicio As System.Windows.Forms.Label
        Friend WithEvents dtpInicio As System.Windows.Forms.DateTimePicker
        Friend WithEvents lblImporte As System.Windows.Forms.Label
        Friend WithEvents txtImporte As System.Windows.Forms.TextBox
        Friend WithEvents btnAgregar As System.Windows.Forms.Button
        Friend WithEvents cmsContratos As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents mnuBaja As System.Windows.Forms.ToolStripMenuItem
    End Class
End Namespace
