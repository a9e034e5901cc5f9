Namespace Global.modStock
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class DlgProductoStkDetalle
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
            Me.dgvUnidades = New System.Windows.Forms.DataGridView()
            Me.colSeleccionar = New System.Windows.Forms.DataGridViewCheckBoxColumn()
            Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCodBar = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDeposito = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colPrecio = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.chkTodos = New System.Windows.Forms.CheckBox()
            Me.lblTotales = New System.Windows.Forms.Label()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            CType(Me.dgvUnidades, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.dgvUnidades.AllowUserToAddRows = False
            Me.dgvUnidades.AllowUserToDeleteRows = False
            Me.dgvUnidades.AllowUserToResizeRows = False
            Me.dgvUnidades.RowHeadersVisible = False
            Me.dgvUnidades.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvUnidades.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvUnidades.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeleccionar, Me.colId, Me.colCodBar, Me.colDescripcion, Me.colDeposito, Me.colPrecio})
            Me.dgvUnidades.Location = New System.Drawing.Point(12, 12)
            Me.dgvUnidades.Size = New System.Drawing.Size(616, 340)
            Me.dgvUnidades.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.dgvUnidades.Name = "dgvUnidades"
            Me.dgvUnidades.TabIndex = 0
            Me.dgvUnidades.MultiSelect = False
            Me.dgvUnidades.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
            Me.colSeleccionar.HeaderText = ""
            Me.colSeleccionar.Name = "colSeleccionar"
            Me.colSeleccionar.Width = 30
            Me.colId.HeaderText = "ID"
            Me.colId.Name = "colId"
            Me.colId.Width = 70
            Me.colCodBar.HeaderText = "Cód. Barra"
            Me.colCodBar.Name = "colCodBar"
            Me.colCodBar.Width = 110
            Me.colDescripcion.HeaderText = "Producto"
            Me.colDescripcion.Name = "colDescripcion"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colDeposito.HeaderText = "Depósito"
            Me.colDeposito.Name = "colDeposito"
            Me.colDeposito.Width = 110
            Me.colPrecio.HeaderText = "Precio"
            Me.colPrecio.Name = "colPrecio"
            Me.colPrecio.Width = 80
            Me.colPrecio.DefaultCellStyle.Format = "N2"
            Me.colPrecio.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Me.chkTodos.Location = New System.Drawing.Point(12, 364)
            Me.chkTodos.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
            Me.chkTodos.Name = "chkTodos"
            Me.chkTodos.Text = "Todas"
            Me.chkTodos.AutoSize = True
            Me.lblTotales.AutoSize = True
            Me.lblTotales.Location = New System.Drawing.Point(90, 366)
            Me.lblTotales.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
            Me.lblTotales.Name = "lblTotales"
            Me.lblTotales.Text = ""
            Me.btnAceptar.Location = New System.Drawing.Point(472, 360)
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Text = "Aceptar"
            Me.btnAceptar.TabIndex = 1
            Me.btnCancelar.Location = New System.Drawing.Point(553, 360)
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Text = "Cancelar"
            Me.btnCancelar.TabIndex = 2
            Me.Controls.Add(Me.dgvUnidades)
            Me.Controls.Add(Me.chkTodos)
            Me.Controls.Add(Me.lblTotales)
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(640, 400)
            Me.Name = "DlgProdcutoStkDetalle"
            Me.Text = "Unidades de Stock"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.MinimizeBox = False
            CType(Me.dgvUnidades, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents dgvUnidades As System.Windows.Forms.DataGridView
        Friend WithEvents colSeleccionar As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCodBar As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDeposito As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colPrecio As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents chkTodos As System.Windows.Forms.CheckBox
        Friend WithEvents lblTotales As System.Windows.Forms.Label
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
