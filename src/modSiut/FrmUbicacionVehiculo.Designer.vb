Namespace Global.modSiut
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmUbicacionVehiculo
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.dgvVehiculos = New System.Windows.Forms.DataGridView()
            Me.dgvVehiculos.Name = "dgvVehiculos"
            Me.colChapa = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colChapa.Name = "colChapa"
            Me.colMarca = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colMarca.Name = "colMarca"
            Me.colDireccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDireccion.Name = "colDireccion"
            Me.colFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colFecha.Name = "colFecha"
            Me.pnlAbajo = New System.Windows.Forms.Panel()
            Me.pnlAbajo.Name = "pnlAbajo"
            Me.lblEstado = New System.Windows.Forms.Label()
            Me.lblEstado.Name = "lblEstado"
            Me.btnElegir = New System.Windows.Forms.Button()
            Me.btnElegir.Name = "btnElegir"
            CType(Me.dgvVehiculos, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.pnlAbajo.SuspendLayout()
            Me.SuspendLayout()
            Me.dgvVehiculos.AllowUserToAddRows = False
            Me.dgvVehiculos.ReadOnly = True
            Me.dgvVehiculos.MultiSelect = False
            Me.dgvVehiculos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvVehiculos.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvVehiculos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colChapa, Me.colMarca, Me.colDireccion, Me.colFecha})
            Me.colChapa.DataPropertyName = "chapa"
            Me.colChapa.HeaderText = "Patente"
            Me.colMarca.DataPropertyName = "marca"
            Me.colMarca.HeaderText = "Marca"
            Me.colDireccion.DataPropertyName = "direccion"
            Me.colDireccion.HeaderText = "Ubicación"
            Me.colDireccion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colFecha.DataPropertyName = "fechahora"
            Me.colFecha.HeaderText = "Reportado"
            Me.pnlAbajo.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnlAbajo.Height = 40
            Me.pnlAbajo.Controls.Add(Me.lblEstado)
            Me.pnlAbajo.Controls.Add(Me.btnElegir)
            Me.lblEstado.Location = New System.Drawing.Point(8, 12)
            Me.lblEstado.Size = New System.Drawing.Size(330, 20)
            Me.btnElegir.Text = "Usar ubicación"
            Me.btnElegir.Location = New System.Drawing.Point(344, 7)
            Me.btnElegir.Size = New System.Drawing.Size(110, 26)
            Me.btnElegir.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.ClientSize = New System.Drawing.Size(464, 300)
            Me.Controls.Add(Me.dgvVehiculos)
            Me.Controls.Add(Me.pnlAbajo)
            Me.Name = "FrmUbicacionVehiculo"
            Me.Text = "Ubicación de vehículos"
            CType(Me.dgvVehiculos, System.ComponentModel.ISupportInitialize).EndInit()
            Me.pnlAbajo.ResumeLayout(False)
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents dgvVehiculos As System.Windows.Forms.DataGridView
        Friend WithEvents colChapa As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colMarca As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDireccion As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colFecha As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents pnlAbajo As System.Windows.Forms.Panel
        Friend WithEvents lblEstado As System.Windows.Forms.Label
        Friend WithEvents btnElegir As System.Windows.Forms.Button
    End Class
End Namespace
