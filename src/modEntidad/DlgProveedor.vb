Namespace Global.modEntidad
    Public Class DlgProveedor
        Inherits System.Windows.Forms.Form
        Friend WithEvents tsbBuscar As System.Windows.Forms.ToolStripButton
        Friend WithEvents dgvProveedores As System.Windows.Forms.DataGridView

        Public Overridable Sub tsbBuscar_Click(sender As Object, e As EventArgs)
        End Sub
    End Class
End Namespace
