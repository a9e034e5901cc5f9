' Reuses the provider search dialog to list salespeople. Loading relabels the dialog and hides the
' file-number filter. Searching runs the provider search, keeps only entries flagged v_EsUsuario,
' and rebinds the grid.
Imports modEntities
Imports modEstilos

Public Class DlgVendedor
    Private Sub DlgVendedor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        lblProveedor.Text = "Vendedor"
        Me.Text = "Vendedores"
        lblLegajo.Visible = False
        txtLegajo.Visible = False
    End Sub

    Public Overrides Sub tsbBuscar_Click(sender As Object, e As EventArgs) Handles tsbBuscar.Click
        Cls.BuscarProveedores(txtFiltro.Text.Trim, txtLegajo.Text.Trim)
        ' The filter replaces Cls.lstProveedor itself, so later readers of that list see only the
        ' filtered entries.
        Cls.lstProveedor = Cls.lstProveedor.Where(Function(p) p.v_EsUsuario).ToList
        ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsProveedor.Position = 0
        bgsProveedor.DataSource = New SortList(Of proveedor)(Cls.lstProveedor)
        If bgsProveedor.List.Count > 0 Then
            bgsProveedor.ResetBindings(False)
            dgvProveedores.Focus()
        Else
            ' With no matches, both filter boxes get their text selected, so the next typing
            ' replaces the previous query.
            MessageBox.Show("No se encontraron resultados.", "Sin Resultados", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltro.SelectAll()
            txtLegajo.SelectAll()
        End If
    End Sub
End Class
