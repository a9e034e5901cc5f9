Imports modEntities

Namespace Global.modStock
    ''' <summary>
    ''' Picks a deposit (or several) from a list. With a permission other than Ninguno a user who
    ''' is not a superuser only sees the deposits linked to its person (deposito_entidad). The
    ''' chosen deposit goes back in Tag (a List(Of deposito) when multiple) with DialogResult.OK.
    ''' </summary>
    Public Class DlgDeposito
        ''' <summary>
        ''' Kept only for styling the form in Load; the constructor itself reads the sesion
        ''' parameter.
        ''' </summary>
        Private ReadOnly _sesion As ClsVariablesSesion
        Private ReadOnly _multiple As Boolean
        Private ReadOnly _lista As List(Of deposito)

        ''' <param name="soloSucursal">Only the deposits of the session's branch (when no list is given).</param>
        ''' <param name="lista">The deposits to choose from (Nothing: every deposit).</param>
        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal soloSucursal As Boolean, ByVal lista As List(Of deposito), ByVal multiple As Boolean,
                       ByVal permiso As ClsEnumerados.PermisoDeposito)
            InitializeComponent()
            _sesion = sesion
            _multiple = multiple
            ' soloSucursal only matters here: it picks between the two shared lists when the
            ' caller gives no list of its own.
            If lista Is Nothing Then
                lista = If(soloSucursal, ClsEnumerados.Instancia.lst_DepositoSucursal, ClsEnumerados.Instancia.lst_Deposito)
            End If
            ' The permission filter runs after the list is chosen, so it also cuts down a list the
            ' caller passed; a user with no linked deposits ends up with an empty grid.
            If permiso <> ClsEnumerados.PermisoDeposito.Ninguno AndAlso Not sesion.Usuario.superusuario Then
                ' Reads the deposit ids linked to the user's entidad_id; linked ids that are not
                ' in lista have no effect, because FindAll only keeps what lista already holds.
                Dim permitidos = EntidadBase.LeerSQL(Nothing, "SELECT deposito_id FROM deposito_entidad WHERE entidad_id=@p0", sesion.Usuario.entidad_id) _
                                            .Select(Function(f) CInt(f("deposito_id"))).ToList
                lista = lista.FindAll(Function(d) permitidos.Contains(d.id))
            End If
            ' Sorted by name once here; Filtrar only narrows this list, so the grid keeps name
            ' order under any filter.
            _lista = lista.OrderBy(Function(d) d.nombre).ToList
            ' With multiple off the grid allows a single selection, which matches Aceptar
            ' returning only the current row.
            dgvDepositos.MultiSelect = multiple
        End Sub

        Private Sub DlgDeposito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, _sesion)
            dgvDepositos.AutoGenerateColumns = False
            ' The box is empty on opening, so the first Filtrar shows the whole list.
            Filtrar()
            ActiveControl = txtBuscar
        End Sub

        Private Sub Filtrar()
            Dim texto = txtBuscar.Text.Trim.ToLower
            ' The match ignores case and looks for the trimmed text inside the name description or
            ' the deposit number; for example, "2" matches any deposit whose number contains a 2.
            dgvDepositos.DataSource = _lista.FindAll(Function(d) texto = "" OrElse d.v_NombreDesc.ToLower.Contains(texto) OrElse d.nro_deposito.ToLower.Contains(texto))
        End Sub

        Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
            Filtrar()
        End Sub

        Private Sub txtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscar.KeyDown
            If e.KeyCode = Keys.Enter Then
                ' Suppressing the key press keeps the Enter from also being handled by the text
                ' box after the dialog accepts.
                e.SuppressKeyPress = True
                Aceptar()
            ElseIf e.KeyCode = Keys.Down AndAlso dgvDepositos.RowCount > 0 Then
                dgvDepositos.Focus()
            End If
        End Sub

        Private Sub dgvDepositos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDepositos.CellDoubleClick
            ' A row index of -1 is the column header, so double-clicking a header accepts nothing.
            If e.RowIndex >= 0 Then Aceptar()
        End Sub

        Private Sub dgvDepositos_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvDepositos.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                Aceptar()
            End If
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Aceptar()
        End Sub

        Private Sub Aceptar()
            ' When the filter matched nothing there is no current row, so the dialog stays open.
            If dgvDepositos.CurrentRow Is Nothing Then Exit Sub
            If _multiple Then
                ' Every selected row's deposit goes into the list, in the grid's SelectedRows
                ' order, not necessarily the order shown.
                Tag = dgvDepositos.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) DirectCast(r.DataBoundItem, deposito)).ToList
            Else
                Tag = DirectCast(dgvDepositos.CurrentRow.DataBoundItem, deposito)
            End If
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            ' Tag is left as it was, so callers should check DialogResult before reading it.
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
