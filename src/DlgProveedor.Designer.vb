<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DlgProveedor
    Inherits modEntidad.DlgProveedor

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgProveedor))
        Me.btnGestionProveedor = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemitoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProvedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        '
        'btnGestionProveedor
        '
        Me.btnGestionProveedor.Name = "btnGestionProveedor"
        Me.btnGestionProveedor.Size = New System.Drawing.Size(171, 22)
        Me.btnGestionProveedor.Text = "Gestión Proveedor"
        '
        'RemitoToolStripMenuItem
        '
        Me.RemitoToolStripMenuItem.Name = "RemitoToolStripMenuItem"
        Me.RemitoToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RemitoToolStripMenuItem.Text = "Remito"
        '
        'RemitoToolStripMenuItem1
        '
        Me.RemitoToolStripMenuItem1.Name = "RemitoToolStripMenuItem1"
        Me.RemitoToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.RemitoToolStripMenuItem1.Text = "remito"
        '
        'ProvedoresToolStripMenuItem
        '
        Me.ProvedoresToolStripMenuItem.Name = "ProvedoresToolStripMenuItem"
        Me.ProvedoresToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ProvedoresToolStripMenuItem.Text = "Provedores"
        '
        'DlgProveedor
        '
        Me.ClientSize = New System.Drawing.Size(794, 315)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DlgProveedor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnGestionProveedor As ToolStripMenuItem
    Friend WithEvents RemitoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemitoToolStripMenuItem1 As ToolStripMenuItem
    Protected WithEvents ProvedoresToolStripMenuItem As ToolStripMenuItem
End Class
