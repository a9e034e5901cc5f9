Namespace Global.modStock
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class DlgProducto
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
            Me.dgvProductos = New System.Windows.Forms.DataGridView()
            Me.colCodBar = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCodProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.lblResultado = New System.Windows.Forms.Label()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvProductos, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.lblBuscar.AutoSize = True
            Me.lblBuscar.Location = New System.Drawing.Point(12, 15)
            Me.lblBuscar.Name = "lblBuscar"
            Me.lblBuscar.Text = "Descripción / Código:"
            Me.txtBuscar.Location = New System.Drawing.Point(135, 12)
            Me.txtBuscar.Size = New System.Drawing.Size(407, 20)
            Me.txtBuscar.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.txtBuscar.Name = "txtBuscar"
            Me.txtBuscar.TabIndex = 0
            Me.btnBuscar.Location = New System.Drawing.Point(548, 10)
            Me.btnBuscar.Size = New System.Drawing.Size(80, 24)
            Me.btnBuscar.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnBuscar.Name = "btnBuscar"
            Me.btnBuscar.Text = "Buscar"
            Me.btnBuscar.TabIndex = 1
            Me.dgvProductos.AllowUserToAddRows = False
            Me.dgvProductos.AllowUserToDeleteRows = False
            Me.dgvProductos.AllowUserToResizeRows = False
            Me.dgvProductos.RowHeadersVisible = False
            Me.dgvProductos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvProductos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvProductos.ReadOnly = True
            Me.dgvProductos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodBar, Me.colDescripcion, Me.colCodProveedor, Me.colId})
            Me.dgvProductos.Location = New System.Drawing.Point(12, 40)
            Me.dgvProductos.Size = New System.Drawing.Size(616, 335)
            Me.dgvProductos.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvProductos.Name = "dgvProductos"
            Me.dgvProductos.TabIndex = 2
            Me.dgvProductos.MultiSelect = False
            Me.colCodBar.DataPropertyName = "cod_bar"
            Me.colCodBar.HeaderText = "Cód. Barra"
            Me.colCodBar.Name = "colCodBar"
            Me.colCodBar.Width = 110
            Me.colDescripcion.DataPropertyName = "DescMarc"
            Me.colDescripcion.HeaderText = "Producto"
            Me.colDescripcion.Name = "colDescripcion"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colCodProveedor.DataPropertyName = "cod_bar_proveedor"
            Me.colCodProveedor.HeaderText = "Cód. Proveedor"
            Me.colCodProveedor.Name = "colCodProveedor"
            Me.colCodProveedor.Width = 110
            Me.colId.DataPropertyName = "id"
            Me.colId.HeaderText = "ID"
            Me.colId.Name = "colId"
            Me.colId.Width = 50
            Me.lblResultado.AutoSize = True
            Me.lblResultado.Location = New System.Drawing.Point(12, 388)
            Me.lblResultado.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
            Me.lblResultado.Name = "lblResultado"
            Me.lblResultado.Text = ""
            Me.btnAceptar.Location = New System.Drawing.Point(472, 383)
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Text = "Aceptar"
            Me.btnAceptar.TabIndex = 3
            Me.btnCancelar.Location = New System.Drawing.Point(553, 383)
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Text = "Cancelar"
            Me.btnCancelar.TabIndex = 4
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Controls.Add(Me.lblBuscar)
            Me.Controls.Add(Me.txtBuscar)
            Me.Controls.Add(Me.btnBuscar)
            Me.Controls.Add(Me.dgvProductos)
            Me.Controls.Add(Me.lblResultado)
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(640, 420)
            Me.Name = "DlgProducto"
            Me.Text = "Buscar Producto"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.CancelButton = Me.btnCancelar
            Me.MinimizeBox = False
            CType(Me.dgvProductos, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblBuscar As System.Windows.Forms.Label
        Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
        Friend WithEvents btnBuscar As System.Windows.Forms.Button
        Friend WithEvents dgvProductos As System.Windows.Forms.DataGridView
        Friend WithEvents colCodBar As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCodProveedor As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents lblResultado As System.Windows.Forms.Label
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
