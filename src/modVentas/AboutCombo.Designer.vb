Namespace Global.modVentas
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class AboutCombo
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.dgvComponentes = New System.Windows.Forms.DataGridView()
            Me.dgvComponentes.Name = "dgvComponentes"
            Me.colCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCodigo.Name = "colCodigo"
            Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDescripcion.Name = "colDescripcion"
            CType(Me.dgvComponentes, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.dgvComponentes.AllowUserToAddRows = False
            Me.dgvComponentes.ReadOnly = True
            Me.dgvComponentes.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvComponentes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodigo, Me.colDescripcion})
            Me.colCodigo.DataPropertyName = "cod_bar"
            Me.colCodigo.HeaderText = "Código"
            Me.colDescripcion.DataPropertyName = "descripcion"
            Me.colDescripcion.HeaderText = "Descripción"
            Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.ClientSize = New System.Drawing.Size(480, 280)
            Me.Controls.Add(Me.dgvComponentes)
            Me.Name = "AboutCombo"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Contenido del combo"
            CType(Me.dgvComponentes, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents dgvComponentes As System.Windows.Forms.DataGridView
        Friend WithEvents colCodigo As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    End Class
End Namespace
