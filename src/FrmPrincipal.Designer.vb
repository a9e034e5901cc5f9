<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.mnuPrincipal = New System.Windows.Forms.MenuStrip()
        Me.mnuClientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTesoreria = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSucursal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProveedores = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTareas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVentanas = New System.Windows.Forms.ToolStripMenuItem()
        Me.stsPrincipal = New System.Windows.Forms.StatusStrip()
        Me.lblUsuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSucursal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblBase = New System.Windows.Forms.ToolStripStatusLabel()
        Me.mnuPrincipal.SuspendLayout()
        Me.stsPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuPrincipal
        '
        Me.mnuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClientes, Me.mnuTesoreria, Me.mnuStock, Me.mnuSucursal, Me.mnuProveedores, Me.mnuTareas, Me.mnuReportes, Me.mnuVentanas})
        Me.mnuPrincipal.MdiWindowListItem = Me.mnuVentanas
        Me.mnuPrincipal.Name = "mnuPrincipal"
        '
        'mnuClientes
        '
        Me.mnuClientes.Name = "mnuClientes"
        Me.mnuClientes.Text = "&Clientes"
        '
        'mnuTesoreria
        '
        Me.mnuTesoreria.Name = "mnuTesoreria"
        Me.mnuTesoreria.Text = "&Tesorería"
        '
        'mnuStock
        '
        Me.mnuStock.Name = "mnuStock"
        Me.mnuStock.Text = "&Stock"
        '
        'mnuSucursal
        '
        Me.mnuSucursal.Name = "mnuSucursal"
        Me.mnuSucursal.Text = "S&ucursal"
        '
        'mnuProveedores
        '
        Me.mnuProveedores.Name = "mnuProveedores"
        Me.mnuProveedores.Text = "&Proveedores"
        '
        'mnuTareas
        '
        Me.mnuTareas.Name = "mnuTareas"
        Me.mnuTareas.Text = "T&areas"
        '
        'mnuReportes
        '
        Me.mnuReportes.Name = "mnuReportes"
        Me.mnuReportes.Text = "&Reportes"
        '
        'mnuVentanas
        '
        Me.mnuVentanas.Name = "mnuVentanas"
        Me.mnuVentanas.Text = "Ve&ntanas"
        '
        'stsPrincipal
        '
        Me.stsPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblUsuario, Me.lblSucursal, Me.lblBase})
        Me.stsPrincipal.Name = "stsPrincipal"
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblSucursal.Name = "lblSucursal"
        Me.lblBase.Name = "lblBase"
        '
        'FrmPrincipal
        '
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.stsPrincipal)
        Me.Controls.Add(Me.mnuPrincipal)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnuPrincipal
        Me.Name = "FrmPrincipal"
        Me.Text = "Gestión"
        Me.mnuPrincipal.ResumeLayout(False)
        Me.mnuPrincipal.PerformLayout()
        Me.stsPrincipal.ResumeLayout(False)
        Me.stsPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents mnuPrincipal As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuClientes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTesoreria As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSucursal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProveedores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTareas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVentanas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stsPrincipal As System.Windows.Forms.StatusStrip
    Friend WithEvents lblUsuario As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblSucursal As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblBase As System.Windows.Forms.ToolStripStatusLabel
End Class
