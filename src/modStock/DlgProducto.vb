Imports modEntities

Namespace Global.modStock
    ''' <summary>
    ''' Searches the active products by description, barcode or supplier code; the chosen product
    ''' goes back in Tag with DialogResult.OK.
    ''' </summary>
    Public Class DlgProducto
        Private ReadOnly _sesion As ClsVariablesSesion

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            InitializeComponent()
            _sesion = sesion
        End Sub

        Private Sub DlgProducto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, _sesion)
            dgvProductos.AutoGenerateColumns = False
            ActiveControl = txtBuscar
        End Sub

        Private Sub Buscar()
            Dim texto = txtBuscar.Text.Trim
            Dim conn = _sesion.getConn
            ' The description search always runs, even with an empty box, so pressing Enter with
            ' no text still fills the grid with what that search returns.
            Dim lista = producto.FillListByFilter(conn, desc:=texto)
            ' The barcode and supplier-code searches only run when there is text, and their
            ' results are added to the same list.
            If texto <> "" Then
                lista.AddRange(producto.FillListByFilter(conn, cod:=texto))
                lista.AddRange(producto.FillListByFilter(conn, codProv:=texto))
            End If
            ' A product found by more than one search would appear twice, so rows are grouped by
            ' id and the first copy is kept, then sorted by description.
            dgvProductos.DataSource = lista.GroupBy(Function(p) p.id).Select(Function(g) g.First).OrderBy(Function(p) p.descripcion).ToList
            lblResultado.Text = dgvProductos.RowCount & " producto(s)"
            ' Focus moves to the grid only when something was found, so a second Enter accepts the
            ' current row.
            If dgvProductos.RowCount > 0 Then dgvProductos.Focus()
        End Sub

        Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
            Buscar()
        End Sub

        Private Sub txtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscar.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                ' Enter in the box searches rather than accepts; accepting needs the grid, a
                ' double-click or the button.
                Buscar()
            End If
        End Sub

        Private Sub dgvProductos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProductos.CellDoubleClick
            If e.RowIndex >= 0 Then Aceptar()
        End Sub

        Private Sub dgvProductos_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvProductos.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                Aceptar()
            End If
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Aceptar()
        End Sub

        Private Sub Aceptar()
            ' Nothing is returned when the grid is empty, and the dialog stays open.
            If dgvProductos.CurrentRow Is Nothing Then Exit Sub
            Tag = DirectCast(dgvProductos.CurrentRow.DataBoundItem, producto)
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            ' Tag keeps whatever it held before.
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
