Namespace Global.modStock
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmInventarioDiferencias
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
            Me.lblProducto = New System.Windows.Forms.Label()
            Me.lblCantidades = New System.Windows.Forms.Label()
            Me.lblError = New System.Windows.Forms.Label()
            Me.cbxError = New System.Windows.Forms.ComboBox()
            Me.lblResponsable = New System.Windows.Forms.Label()
            Me.cbxResponsable = New System.Windows.Forms.ComboBox()
            Me.lblSituacion = New System.Windows.Forms.Label()
            Me.txtSituacion = New System.Windows.Forms.TextBox()
            Me.lblSolucion = New System.Windows.Forms.Label()
            Me.txtSolucion = New System.Windows.Forms.TextBox()
            Me.btnAgregar = New System.Windows.Forms.Button()
            Me.btnQuitar = New System.Windows.Forms.Button()
            Me.dgvDiferencias = New System.Windows.Forms.DataGridView()
            Me.colError = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colResponsable = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colSituacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colSolucion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvDiferencias, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.lblProducto.AutoSize = True
            Me.lblProducto.Location = New System.Drawing.Point(12, 12)
            Me.lblProducto.Name = "lblProducto"
            Me.lblProducto.Text = ""
            Me.lblProducto.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold)
            Me.lblCantidades.AutoSize = True
            Me.lblCantidades.Location = New System.Drawing.Point(12, 36)
            Me.lblCantidades.Name = "lblCantidades"
            Me.lblCantidades.Text = ""
            Me.lblError.AutoSize = True
            Me.lblError.Location = New System.Drawing.Point(12, 66)
            Me.lblError.Name = "lblError"
            Me.lblError.Text = "Error:"
            Me.cbxError.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxError.Location = New System.Drawing.Point(100, 63)
            Me.cbxError.Size = New System.Drawing.Size(220, 21)
            Me.cbxError.Name = "cbxError"
            Me.cbxError.TabIndex = 0
            Me.lblResponsable.AutoSize = True
            Me.lblResponsable.Location = New System.Drawing.Point(340, 66)
            Me.lblResponsable.Name = "lblResponsable"
            Me.lblResponsable.Text = "Responsable:"
            Me.cbxResponsable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxResponsable.Location = New System.Drawing.Point(430, 63)
            Me.cbxResponsable.Size = New System.Drawing.Size(220, 21)
            Me.cbxResponsable.Name = "cbxResponsable"
            Me.cbxResponsable.TabIndex = 1
            Me.lblSituacion.AutoSize = True
            Me.lblSituacion.Location = New System.Drawing.Point(12, 96)
            Me.lblSituacion.Name = "lblSituacion"
            Me.lblSituacion.Text = "Situación:"
            Me.txtSituacion.Location = New System.Drawing.Point(100, 93)
            Me.txtSituacion.Size = New System.Drawing.Size(550, 20)
            Me.txtSituacion.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.txtSituacion.Name = "txtSituacion"
            Me.txtSituacion.TabIndex = 2
            Me.lblSolucion.AutoSize = True
            Me.lblSolucion.Location = New System.Drawing.Point(12, 124)
            Me.lblSolucion.Name = "lblSolucion"
            Me.lblSolucion.Text = "Solución:"
            Me.txtSolucion.Location = New System.Drawing.Point(100, 121)
            Me.txtSolucion.Size = New System.Drawing.Size(550, 20)
            Me.txtSolucion.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.txtSolucion.Name = "txtSolucion"
            Me.txtSolucion.TabIndex = 3
            Me.btnAgregar.Location = New System.Drawing.Point(494, 148)
            Me.btnAgregar.Size = New System.Drawing.Size(75, 25)
            Me.btnAgregar.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnAgregar.Name = "btnAgregar"
            Me.btnAgregar.Text = "Agregar"
            Me.btnAgregar.TabIndex = 4
            Me.btnQuitar.Location = New System.Drawing.Point(575, 148)
            Me.btnQuitar.Size = New System.Drawing.Size(75, 25)
            Me.btnQuitar.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnQuitar.Name = "btnQuitar"
            Me.btnQuitar.Text = "Quitar"
            Me.btnQuitar.TabIndex = 5
            Me.dgvDiferencias.AllowUserToAddRows = False
            Me.dgvDiferencias.AllowUserToDeleteRows = False
            Me.dgvDiferencias.AllowUserToResizeRows = False
            Me.dgvDiferencias.RowHeadersVisible = False
            Me.dgvDiferencias.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvDiferencias.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvDiferencias.ReadOnly = True
            Me.dgvDiferencias.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colError, Me.colResponsable, Me.colSituacion, Me.colSolucion})
            Me.dgvDiferencias.Location = New System.Drawing.Point(12, 180)
            Me.dgvDiferencias.Size = New System.Drawing.Size(676, 200)
            Me.dgvDiferencias.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvDiferencias.Name = "dgvDiferencias"
            Me.dgvDiferencias.TabIndex = 6
            Me.colError.DataPropertyName = "v_ErrorStock"
            Me.colError.HeaderText = "Error"
            Me.colError.Name = "colError"
            Me.colError.Width = 140
            Me.colResponsable.DataPropertyName = "v_UsuarioDiferencia"
            Me.colResponsable.HeaderText = "Responsable"
            Me.colResponsable.Name = "colResponsable"
            Me.colResponsable.Width = 120
            Me.colSituacion.DataPropertyName = "situacion"
            Me.colSituacion.HeaderText = "Situación"
            Me.colSituacion.Name = "colSituacion"
            Me.colSituacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colSolucion.DataPropertyName = "solucion"
            Me.colSolucion.HeaderText = "Solución"
            Me.colSolucion.Name = "colSolucion"
            Me.colSolucion.Width = 180
            Me.btnAceptar.Location = New System.Drawing.Point(532, 390)
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Text = "Aceptar"
            Me.btnAceptar.TabIndex = 7
            Me.btnCancelar.Location = New System.Drawing.Point(613, 390)
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Text = "Cancelar"
            Me.btnCancelar.TabIndex = 8
            Me.Controls.Add(Me.lblProducto)
            Me.Controls.Add(Me.lblCantidades)
            Me.Controls.Add(Me.lblError)
            Me.Controls.Add(Me.cbxError)
            Me.Controls.Add(Me.lblResponsable)
            Me.Controls.Add(Me.cbxResponsable)
            Me.Controls.Add(Me.lblSituacion)
            Me.Controls.Add(Me.txtSituacion)
            Me.Controls.Add(Me.lblSolucion)
            Me.Controls.Add(Me.txtSolucion)
            Me.Controls.Add(Me.btnAgregar)
            Me.Controls.Add(Me.btnQuitar)
            Me.Controls.Add(Me.dgvDiferencias)
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(700, 430)
            Me.Name = "FrmInventarioDiferencias"
            Me.Text = "Diferencias de Inventario"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.MinimizeBox = False
            Me.CancelButton = Me.btnCancelar
            CType(Me.dgvDiferencias, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblProducto As System.Windows.Forms.Label
        Friend WithEvents lblCantidades As System.Windows.Forms.Label
        Friend WithEvents lblError As System.Windows.Forms.Label
        Friend WithEvents cbxError As System.Windows.Forms.ComboBox
        Friend WithEvents lblResponsable As System.Windows.Forms.Label
        Friend WithEvents cbxResponsable As System.Windows.Forms.ComboBox
        Friend WithEvents lblSituacion As System.Windows.Forms.Label
        Friend WithEvents txtSituacion As System.Windows.Forms.TextBox
        Friend WithEvents lblSolucion As System.Windows.Forms.Label
        Friend WithEvents txtSolucion As System.Windows.Forms.TextBox
        Friend WithEvents btnAgregar As System.Windows.Forms.Button
        Friend WithEvents btnQuitar As System.Windows.Forms.Button
        Friend WithEvents dgvDiferencias As System.Windows.Forms.DataGridView
        Friend WithEvents colError As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colResponsable As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colSituacion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colSolucion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
