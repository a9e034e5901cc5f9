Namespace Global.modStock
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class DlgDeposito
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
            Me.lblBuscar = New System.Windows.Forms.Label()
            Me.txtBuscar = New System.Windows.Forms.TextBox()
            Me.dgvDepositos = New System.Windows.Forms.DataGridView()
            Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvDepositos, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.lblBuscar.AutoSize = True
            Me.lblBuscar.Location = New System.Drawing.Point(12, 15)
            Me.lblBuscar.Name = "lblBuscar"
            Me.lblBuscar.Text = "Buscar:"
            Me.txtBuscar.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.txtBuscar.Location = New System.Drawing.Point(70, 12)
            Me.txtBuscar.Name = "txtBuscar"
            Me.txtBuscar.Size = New System.Drawing.Size(402, 20)
            Me.txtBuscar.TabIndex = 0
            Me.dgvDepositos.AllowUserToAddRows = False
            Me.dgvDepositos.AllowUserToDeleteRows = False
            Me.dgvDepositos.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvDepositos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNombre, Me.colDescripcion, Me.colSucursal})
            Me.dgvDepositos.Location = New System.Drawing.Point(12, 40)
            Me.dgvDepositos.Name = "dgvDepositos"
            Me.dgvDepositos.ReadOnly = True
            Me.dgvDepositos.RowHeadersVisible = False
            Me.dgvDepositos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvDepositos.Size = New System.Drawing.Size(460, 270)
            Me.dgvDepositos.TabIndex = 1
            Me.colNombre.DataPropertyName = "nombre"
            Me.colNombre.HeaderText = "Depósito"
            Me.colNombre.Name = "colNombre"
            Me.colNombre.Width = 150
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Descripción"
            Me.colDescripcion.Name = "colDescripcion"
            Me.colSucursal.DataPropertyName = "vDepositoSucursal"
            Me.colSucursal.HeaderText = "Depósito (Sucursal)"
            Me.colSucursal.Name = "colSucursal"
            Me.colSucursal.Width = 150
            Me.btnAceptar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Location = New System.Drawing.Point(316, 318)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.TabIndex = 2
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(397, 318)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.TabIndex = 3
            Me.btnCancelar.Text = "Cancelar"
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(484, 351)
            Me.Controls.Add(Me.lblBuscar)
            Me.Controls.Add(Me.txtBuscar)
            Me.Controls.Add(Me.dgvDepositos)
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.MinimizeBox = False
            Me.Name = "DlgDeposito"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Seleccionar Depósito"
            CType(Me.dgvDepositos, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblBuscar As System.Windows.Forms.Label
        Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
        Friend WithEvents dgvDepositos As System.Windows.Forms.DataGridView
        Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colSucursal As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
