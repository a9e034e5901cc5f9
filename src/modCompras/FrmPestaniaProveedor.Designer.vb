Namespace Global.modCompras
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmPestaniaProveedor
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
            Me.tbcPestanias = New System.Windows.Forms.TabControl()
            Me.tbpPagina = New System.Windows.Forms.TabPage()
            Me.GridFinder1 = New modTesoreria.GridFinder()
            Me.splLista = New System.Windows.Forms.SplitContainer()
            Me.dgvLista = New System.Windows.Forms.DataGridView()
            Me.dgvDetalle = New System.Windows.Forms.DataGridView()
            Me.pnlFiltros = New System.Windows.Forms.FlowLayoutPanel()
            Me.lblDesde = New System.Windows.Forms.Label()
            Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
            Me.lblHasta = New System.Windows.Forms.Label()
            Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
            Me.btnBuscar = New System.Windows.Forms.Button()
            Me.lblCantidad = New System.Windows.Forms.Label()
            Me.tbcPestanias.SuspendLayout()
            Me.tbpPagina.SuspendLayout()
            CType(Me.splLista, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.splLista.Panel1.SuspendLayout()
            Me.splLista.Panel2.SuspendLayout()
            Me.splLista.SuspendLayout()
            CType(Me.dgvLista, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dgvDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.pnlFiltros.SuspendLayout()
            Me.SuspendLayout()
            '
            'tbcPestanias
            '
            Me.tbcPestanias.Controls.Add(Me.tbpPagina)
            Me.tbcPestanias.Dock = System.Windows.Forms.DockStyle.Fill
            Me.tbcPestanias.Name = "tbcPestanias"
            '
            'tbpPagina
            '
            Me.tbpPagina.Controls.Add(Me.GridFinder1)
            Me.tbpPagina.Controls.Add(Me.splLista)
            Me.tbpPagina.Controls.Add(Me.pnlFiltros)
            Me.tbpPagina.Name = "tbpPagina"
            Me.tbpPagina.Padding = New System.Windows.Forms.Padding(3)
            Me.tbpPagina.UseVisualStyleBackColor = True
            '
            'GridFinder1
            '
            Me.GridFinder1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.GridFinder1.Location = New System.Drawing.Point(560, 40)
            Me.GridFinder1.Name = "GridFinder1"
            Me.GridFinder1.Size = New System.Drawing.Size(200, 62)
            '
            'splLista
            '
            Me.splLista.Dock = System.Windows.Forms.DockStyle.Fill
            Me.splLista.Name = "splLista"
            Me.splLista.Orientation = System.Windows.Forms.Orientation.Horizontal
            Me.splLista.Panel1.Controls.Add(Me.dgvLista)
            Me.splLista.Panel2.Controls.Add(Me.dgvDetalle)
            Me.splLista.SplitterDistance = 220
            '
            'dgvLista
            '
            Me.dgvLista.AllowUserToAddRows = False
            Me.dgvLista.AllowUserToDeleteRows = False
            Me.dgvLista.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvLista.Name = "dgvLista"
            Me.dgvLista.ReadOnly = True
            Me.dgvLista.RowHeadersVisible = False
            Me.dgvLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            '
            'dgvDetalle
            '
            Me.dgvDetalle.AllowUserToAddRows = False
            Me.dgvDetalle.AllowUserToDeleteRows = False
            Me.dgvDetalle.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dgvDetalle.Name = "dgvDetalle"
            Me.dgvDetalle.ReadOnly = True
            Me.dgvDetalle.RowHeadersVisible = False
            '
            'pnlFiltros
            '
            Me.pnlFiltros.AutoSize = True
            Me.pnlFiltros.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDesde, Me.dtpDesde, Me.lblHasta, Me.dtpHasta, Me.btnBuscar, Me.lblCantidad})
            Me.pnlFiltros.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnlFiltros.Name = "pnlFiltros"
            Me.lblDesde.AutoSize = True
            Me.lblDesde.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
            Me.lblDesde.Text = "Desde:"
            Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.dtpDesde.Size = New System.Drawing.Size(95, 20)
            Me.lblHasta.AutoSize = True
            Me.lblHasta.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
            Me.lblHasta.Text = "Hasta:"
            Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.dtpHasta.Size = New System.Drawing.Size(95, 20)
            Me.btnBuscar.Text = "Buscar"
            Me.btnBuscar.Name = "btnBuscar"
            Me.lblCantidad.AutoSize = True
            Me.lblCantidad.Margin = New System.Windows.Forms.Padding(12, 8, 3, 0)
            '
            'FrmPestaniaProveedor
            '
            Me.ClientSize = New System.Drawing.Size(780, 480)
            Me.Controls.Add(Me.tbcPestanias)
            Me.KeyPreview = True
            Me.Name = "FrmPestaniaProveedor"
            Me.pnlFiltros.ResumeLayout(False)
            Me.pnlFiltros.PerformLayout()
            CType(Me.dgvDetalle, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dgvLista, System.ComponentModel.ISupportInitialize).EndInit()
            Me.splLista.Panel1.ResumeLayout(False)
            Me.splLista.Panel2.ResumeLayout(False)
            CType(Me.splLista, System.ComponentModel.ISupportInitialize).EndInit()
            Me.splLista.ResumeLayout(False)
            Me.tbpPagina.ResumeLayout(False)
            Me.tbpPagina.PerformLayout()
            Me.tbcPestanias.ResumeLayout(False)
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents tbcPestanias As System.Windows.Forms.TabControl
        Friend WithEvents tbpPagina As System.Windows.Forms.TabPage
        Friend WithEvents GridFinder1 As modTesoreria.GridFinder
        Friend WithEvents splLista As System.Windows.Forms.SplitContainer
        Friend WithEvents dgvLista As System.Windows.Forms.DataGridView
        Friend WithEvents dgvDetalle As System.Windows.Forms.DataGridView
        Friend WithEvents pnlFiltros As System.Windows.Forms.FlowLayoutPanel
        Friend WithEvents lblDesde As System.Windows.Forms.Label
        Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
        Friend WithEvents lblHasta As System.Windows.Forms.Label
        Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
        Friend WithEvents btnBuscar As System.Windows.Forms.Button
        Friend WithEvents lblCantidad As System.Windows.Forms.Label
    End Class
End Namespace
