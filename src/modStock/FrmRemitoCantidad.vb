Imports modEntities
Imports modFunciones

Namespace Global.modStock
    ''' <summary>
    ''' A new remito of quantities: products kept by quantity that leave a deposit of the session's
    ''' branch for another branch (interno) or for a customer. The quantities leave the origin
    ''' deposit when it is saved; the remito stays pending until it is delivered. Saved with
    ''' DialogResult.OK.
    ''' </summary>
    Public Class FrmRemitoCantidad
        Private ReadOnly _sesion As ClsVariablesSesion
        ''' <summary>
        ''' Chooses the kind of destination: another branch, stored in sucursal_destino_id, or a
        ''' customer, stored in entidad_destino_id. It also sets the label and the title.
        ''' </summary>
        Private ReadOnly _interno As Boolean
        ''' <summary>
        ''' Holds the remito being built and the transaction used on confirm, and gives the last
        ''' number used for the next remito number.
        ''' </summary>
        Private ReadOnly Cls As New Global.base.ClsRemito
        ''' <summary>
        ''' Holds one line per product, because adding a product that is already listed raises its
        ''' quantity instead of adding a line.
        ''' </summary>
        Private ReadOnly _lineas As New List(Of remito_linea)

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal interno As Boolean)
            InitializeComponent()
            _sesion = sesion
            _interno = interno
        End Sub

        ''' <summary>An entity a remito can be sent to.</summary>
        Private Class Destino
            ''' <summary>
            ''' For an internal remito this is the branch id; for a customer remito it is the entity
            ''' id. Both kinds are bound the same way, by id and nombre.
            ''' </summary>
            Public Property id As Integer
            Public Property nombre As String
        End Class

        Private Sub FrmRemitoCantidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, _sesion)
            dgvLineas.AutoGenerateColumns = False
            With cbxDepositoOrigen
                .DisplayMember = "nombre"
                .ValueMember = "id"
                .DataSource = ClsEnumerados.Instancia.lst_DepositoSucursal.OrderBy(Function(d) d.nombre).ToList
            End With
            With cbxDestino
                .DisplayMember = "nombre"
                .ValueMember = "id"
                If _interno Then
                    lblDestino.Text = "Sucursal destino:"
                    ' The session's own branch is left out, so a remito cannot go to the branch it
                    ' leaves from.
                    .DataSource = ClsEnumerados.Instancia.lst_Sucursal.Where(Function(s) s.id <> _sesion.Sucursal.id) _
                                    .Select(Function(s) New Destino With {.id = s.id, .nombre = s.nombre}).ToList
                Else
                    lblDestino.Text = "Cliente:"
                    ' The customer's name is the surname and the first name with nulls turned into
                    ' empty strings, then trimmed, so a customer with only a surname shows just
                    ' that surname.
                    .DataSource = EntidadBase.LeerSQL(Nothing, "SELECT e.id, TRIM(CONCAT(IFNULL(e.apellido,''),' ',IFNULL(e.nombre,''))) AS nombre FROM entidad e " &
                                                      "JOIN cliente c ON c.entidad_id=e.id ORDER BY nombre") _
                                    .Select(Function(f) New Destino With {.id = CInt(f("id")), .nombre = CStr(f("nombre"))}).ToList
                End If
            End With
            Text = If(_interno, "Nuevo Remito Interno", "Nuevo Remito a Cliente")
            MostrarNumero()
        End Sub

        Private Function NumeroRemito() As String
            ' Joins the branch number, filled to 4 places with "0", a dash and the number from
            ' ReturnLastNro, filled to 8 places. It is computed again when the remito is saved, so
            ' the number shown on load may differ from the one stored.
            Return FuncUtiles.CerosAIzq(_sesion.Sucursal.nro, 4, "0", True) & "-" & FuncUtiles.CerosAIzq(Cls.Remito.ReturnLastNro(0, True), 8, "0", True)
        End Function

        Private Sub MostrarNumero()
            lblNumero.Text = "Remito Nro.: " & NumeroRemito()
        End Sub

        Private Function DepositoOrigenId() As Integer
            ' Gives 0 when no deposit is selected; btnConfirmar refuses to save with 0.
            Return If(cbxDepositoOrigen.SelectedValue Is Nothing, 0, CInt(cbxDepositoOrigen.SelectedValue))
        End Function

        Private Function Disponible(ByVal producto_id As Integer) As Decimal
            ' A product with no quantity row in the origin deposit counts as 0 available.
            Return CDec(If(EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT cantidad FROM producto_cantidad WHERE producto_id=@p0 AND deposito_id=@p1", producto_id, DepositoOrigenId()), 0D))
        End Function

        Private Sub Mostrar()
            dgvLineas.DataSource = Nothing
            ' Each grid row keeps its remito_linea in Linea so btnQuitar can remove it. The
            ' available quantity is queried once per line on every refresh.
            dgvLineas.DataSource = _lineas.Select(Function(l) New With {l.producto_id, l.descripcion, l.cantidad, .disponible = Disponible(l.producto_id), .Linea = l}).ToList
            btnConfirmar.Enabled = _lineas.Count > 0
            ' The origin deposit is locked once a line exists, because each line stores
            ' deposito_origen_id when it is added. Changing the deposit afterwards would leave the
            ' lines pointing at the old deposit while the stock check reads the new one.
            cbxDepositoOrigen.Enabled = _lineas.Count = 0
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            Dim dlg As New DlgProducto(_sesion)
            If dlg.ShowDialog <> DialogResult.OK Then Exit Sub
            Dim p = DirectCast(dlg.Tag, producto)
            ' The quantity is read after the product is chosen; a quantity of 0 adds nothing.
            If nudCantidad.Value <= 0 Then Exit Sub
            Dim existente = _lineas.Find(Function(l) l.producto_id = p.id)
            If existente Is Nothing Then
                _lineas.Add(New remito_linea With {.producto_id = p.id, .descripcion = p.DescMarc, .cantidad = nudCantidad.Value,
                                                   .deposito_origen_id = DepositoOrigenId(), .EstadoFila = "N"})
            Else
                ' Adding 5 and then 3 of the same product gives one line of 8, which keeps the
                ' deposit of its first addition.
                existente.cantidad += nudCantidad.Value
            End If
            Mostrar()
        End Sub

        Private Sub btnQuitar_Click(sender As Object, e As EventArgs) Handles btnQuitar.Click
            If dgvLineas.CurrentRow Is Nothing Then Exit Sub
            ' Linea is read late-bound from the anonymous row built in Mostrar.
            _lineas.Remove(CType(dgvLineas.CurrentRow.DataBoundItem.Linea, remito_linea))
            Mostrar()
        End Sub

        Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
            If cbxDestino.SelectedValue Is Nothing OrElse DepositoOrigenId() = 0 Then
                MessageBox.Show("Indique el depósito de origen y el destino.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Lists the lines asking for more than the deposit holds. For example, a line of 10
            ' with 6 available is listed. A shortage only warns: the user can still go on.
            Dim faltantes = _lineas.Where(Function(l) l.cantidad > Disponible(l.producto_id)).Select(Function(l) l.descripcion).ToList
            If faltantes.Count > 0 AndAlso MessageBox.Show("No hay cantidad suficiente en el depósito de origen de:" & vbNewLine & String.Join(vbNewLine, faltantes) & vbNewLine &
                                                           "¿Desea continuar?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then Exit Sub
            If MessageBox.Show("¿Confirma el remito a " & cbxDestino.Text & "?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

            Dim guardado = False
            ' The transaction opens before the Try, so both Commit and Rollback act on it.
            Cls.IniciarTrn()
            Try
                With Cls.Remito
                    .num_remito = NumeroRemito()
                    .fechahora = ClsMain.FechaHora
                    .sucursal_origen_id = _sesion.Sucursal.id
                    ' Only one destination field is filled, according to the kind of remito.
                    If _interno Then .sucursal_destino_id = CInt(cbxDestino.SelectedValue) Else .entidad_destino_id = CInt(cbxDestino.SelectedValue)
                    .observaciones = txtObservaciones.Text.Trim
                    ' The remito gets this same list, not a copy, so the lines stored are the ones
                    ' in the grid.
                    .lst_RemitoLinea = _lineas
                End With
                Cls.PersistirRemitoCantidad()
                Cls.gettrn.Commit()
                guardado = True
            Catch ex As Exception
                Cls.gettrn.Rollback()
                ' After the rollback the id is set back to 0, so a second attempt does not carry
                ' an id from the failed insert.
                Cls.Remito.id = 0
                MessageBox.Show("Ha ocurrido un error al guardar el remito." & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' The form closes with OK only after the commit. On an error it stays open with its
            ' lines, so the user can try again.
            If guardado Then
                MessageBox.Show("Se ha guardado el remito Nro.: " & Cls.Remito.num_remito, "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = DialogResult.OK
                Close()
            End If
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
