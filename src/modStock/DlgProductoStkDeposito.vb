Imports modEntities

Namespace Global.modStock
    ''' <summary>
    ''' The stock search of the sales and transfer screens. It finds the units whose description,
    ''' barcode or supplier code contains the text (and the unit of that id when buscarPorId and the
    ''' text is a number), in the deposit given (in any when none or todosLosDepositos), leaving out
    ''' the blacklist, and shows one row per product and deposit with its units in stock (or one row
    ''' per unit when not agrupar). The user picks rows and a quantity; the units taken (the oldest
    ''' first, or the newest with ordenDescendente) go back in Tag as a List(Of producto_stk) with
    ''' DialogResult.OK.
    ''' </summary>
    Public Class DlgProductoStkDeposito
        ''' <summary>
        ''' This is the very list the caller passed in, when one was given: Buscar clears and
        ''' refills it, so the caller's list ends up holding the last search.
        ''' </summary>
        Private ReadOnly _buscados As List(Of producto_stk)
        Private ReadOnly _agrupar As Boolean
        Private ReadOnly _buscarAlAbrir As Boolean
        ''' <summary>
        ''' Units left out of every search, except those whose EstadoFila is "D" (see Parametros).
        ''' </summary>
        Private ReadOnly _blacklist As List(Of producto_stk)
        Private ReadOnly _deposito As deposito
        ''' <summary>
        ''' Also True when no deposit was given, so _deposito is only read when it is not Nothing.
        ''' </summary>
        Private ReadOnly _todosLosDepositos As Boolean
        Private ReadOnly _soloConStock As Boolean
        Private ReadOnly _incluirVendidos As Boolean
        Private ReadOnly _buscarPorId As Boolean
        Private ReadOnly _ordenDescendente As Boolean
        Private ReadOnly _rubro As rubro
        Private ReadOnly _proveedor As proveedor
        Private ReadOnly _marca_id As Integer
        Private ReadOnly _soloCombos As Boolean
        Private ReadOnly _soloSinStock As Boolean
        ''' <summary>
        ''' Only affects double-click; Enter and the Aceptar button still accept and close.
        ''' </summary>
        Private ReadOnly _cerrarAlElegir As Boolean
        Private ReadOnly _lstIds As List(Of Integer)

        ''' <summary>A row of the grid: the units of one product in one deposit (or one unit).</summary>
        Public Class FilaStock
            Public Property producto_id As Integer
            Public Property cod_bar As String
            Public Property descripcion As String
            Public Property v_Deposito As String
            Public Property cantidad As Integer
            Public Property precio As Decimal
            Public Property costo As Decimal
            ''' <summary>
            ''' The units behind the row: one unit when not grouping, every unit of that product in
            ''' that deposit when grouping. Aceptar takes units from here.
            ''' </summary>
            Public Property Unidades As List(Of producto_stk)
        End Class

        Public Sub New(ByVal productosStkBuscados As List(Of producto_stk), ByVal agrupar As Boolean, ByVal texto As String, ByVal buscarAlAbrir As Boolean,
                       ByVal blacklist As List(Of producto_stk), ByVal deposito As deposito, ByVal todosLosDepositos As Boolean, ByVal soloConStock As Boolean,
                       ByVal mostrarCosto As Boolean, ByVal mostrarPrecio As Boolean, ByVal incluirVendidos As Boolean, ByVal cantidad As Integer,
                       Optional ByVal rubro As rubro = Nothing, Optional ByVal buscarPorId As Boolean = False, Optional ByVal ordenDescendente As Boolean = False,
                       Optional ByVal proveedor As proveedor = Nothing, Optional ByVal marca_id As Integer = 0, Optional ByVal soloCombos As Boolean = False,
                       Optional ByVal soloSinStock As Boolean = False, Optional ByVal cliente As entidad = Nothing, Optional ByVal cerrarAlElegir As Boolean = True,
                       Optional ByVal lstIds As List(Of Integer) = Nothing)
            InitializeComponent()
            ' Nothing becomes an empty list, so Load can test Count and Buscar can refill it.
            _buscados = If(productosStkBuscados, New List(Of producto_stk))
            _agrupar = agrupar
            _buscarAlAbrir = buscarAlAbrir
            _blacklist = If(blacklist, New List(Of producto_stk))
            _deposito = deposito
            _todosLosDepositos = todosLosDepositos OrElse deposito Is Nothing
            _soloConStock = soloConStock
            _incluirVendidos = incluirVendidos
            _buscarPorId = buscarPorId
            _ordenDescendente = ordenDescendente
            _rubro = rubro
            _proveedor = proveedor
            _marca_id = marca_id
            _soloCombos = soloCombos
            _soloSinStock = soloSinStock
            _cerrarAlElegir = cerrarAlElegir
            _lstIds = lstIds
            txtBuscar.Text = If(texto, "")
            ' The starting quantity is kept between 1 and the control's maximum: 0 becomes 1, and
            ' a value above the maximum becomes the maximum.
            nudCantidad.Value = Math.Max(1, Math.Min(cantidad, CInt(nudCantidad.Maximum)))
            colCosto.Visible = mostrarCosto
            colPrecio.Visible = mostrarPrecio
            If cliente IsNot Nothing Then Text &= " - " & cliente.ToString
            ' Uses the nombre of the deposit argument directly; this is safe only because
            ' _todosLosDepositos is True whenever that argument is Nothing.
            lblDeposito.Text = If(_todosLosDepositos, "Todos los depósitos", "Depósito: " & deposito.nombre)
        End Sub

        Private Sub DlgProductoStkDeposito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            dgvStock.AutoGenerateColumns = False
            ' Units given by the caller are shown as they are, with no search; otherwise the
            ' dialog searches on opening only when asked to and there is text.
            If _buscados.Count > 0 Then
                Mostrar(_buscados)
            ElseIf _buscarAlAbrir AndAlso txtBuscar.Text.Trim <> "" Then
                Buscar()
            End If
            ActiveControl = txtBuscar
        End Sub

        Private Function Parametros(ByVal codigo As String, ByVal descripcion As String, ByVal codigoProveedor As String, ByVal producto_stk_id As Integer) As List(Of producto_stk)
            ' The blacklisted ids are joined into a comma list for the query: units 5 and 9 give
            ' "5,9". A blacklisted unit whose EstadoFila is "D" is not excluded.
            Dim black = String.Join(",", _blacklist.Where(Function(x) x.EstadoFila <> "D").Select(Function(x) x.id))
            ' Passes 0 for the deposit when _todosLosDepositos is set. A search by unit id drops
            ' the only-with-stock condition and includes sold units. Otherwise sold units are
            ' excluded (False) unless _incluirVendidos is set, in which case Nothing is passed.
            ' The other arguments are fixed.
            Return producto_stk.FillListByParameters(False, black, "", codigo, "", descripcion, 0, 0, If(_todosLosDepositos, 0, _deposito.id),
                                                     _soloConStock AndAlso producto_stk_id = 0, If(_proveedor Is Nothing, 0, _proveedor.id), "", False, False, _rubro,
                                                     codigoProveedor, 0, _marca_id, Nothing,
                                                     If(_incluirVendidos OrElse producto_stk_id > 0, Nothing, New Nullable(Of Boolean)(False)),
                                                     Nothing, False, Nothing, Date.MinValue, Date.MinValue, _soloSinStock, producto_stk_id, _soloCombos, 0D, _lstIds,
                                                     ClsVariablesSesion.Instancia.getConn)
        End Function

        Private Sub Buscar()
            Dim texto = txtBuscar.Text.Trim
            Dim encontrados As New List(Of producto_stk)
            ' The description search always runs, even with an empty box.
            encontrados.AddRange(Parametros("", texto, "", 0))
            If texto <> "" Then
                encontrados.AddRange(Parametros(texto, "", "", 0))
                encontrados.AddRange(Parametros("", "", texto, 0))
                Dim id As Integer
                ' The id search runs only when _buscarPorId is set and the text is a positive
                ' integer; such a unit is found even without stock or when sold.
                If _buscarPorId AndAlso Integer.TryParse(texto, id) AndAlso id > 0 Then encontrados.AddRange(Parametros("", "", "", id))
            End If
            _buscados.Clear()
            ' A unit found by several of the searches is kept once, using its first copy.
            _buscados.AddRange(encontrados.GroupBy(Function(x) x.id).Select(Function(g) g.First))
            Mostrar(_buscados)
        End Sub

        Private Sub Mostrar(ByVal unidades As List(Of producto_stk))
            Dim filas As List(Of FilaStock)
            ' One row per product and deposit. The texts, price and cost come from the first unit,
            ' and cantidad is the sum of the units' cantidad: units with 1, 1 and 0 give a row
            ' showing 2 that holds three units.
            If _agrupar Then
                filas = (From u In unidades Group u By u.producto_id, u.v_deposito_id Into Group
                         Select New FilaStock With {.producto_id = producto_id, .cod_bar = Group.First.v_CodigoBarra, .descripcion = Group.First.descripcion,
                                                    .v_Deposito = Group.First.v_Deposito, .cantidad = Group.Sum(Function(x) x.cantidad),
                                                    .precio = Group.First.vPrecioVta, .costo = Group.First.costo, .Unidades = Group.ToList}).ToList
            Else
                ' Each row is a single unit, so its id is added to the barcode text to tell
                ' identical units apart.
                filas = unidades.Select(Function(u) New FilaStock With {.producto_id = u.producto_id, .cod_bar = u.v_CodigoBarra & " (ID " & u.id & ")",
                                                                        .descripcion = u.descripcion, .v_Deposito = u.v_Deposito, .cantidad = u.cantidad,
                                                                        .precio = u.vPrecioVta, .costo = u.costo, .Unidades = New List(Of producto_stk) From {u}}).ToList
            End If
            ' Rows are sorted by description, then by deposit name.
            dgvStock.DataSource = filas.OrderBy(Function(f) f.descripcion).ThenBy(Function(f) f.v_Deposito).ToList
            ' The label counts units, not rows; when grouping it can be larger than the number of
            ' rows.
            lblResultado.Text = unidades.Count & " unidad(es)"
        End Sub

        Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
            Buscar()
        End Sub

        Private Sub txtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscar.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                Buscar()
                ' Focus goes to the grid only when the search found rows, so a second Enter
                ' accepts.
                If dgvStock.RowCount > 0 Then dgvStock.Focus()
            End If
        End Sub

        Private Sub dgvStock_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStock.CellDoubleClick
            ' With _cerrarAlElegir off, a double-click does nothing.
            If e.RowIndex >= 0 AndAlso _cerrarAlElegir Then Aceptar()
        End Sub

        Private Sub dgvStock_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvStock.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                Aceptar()
            End If
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Aceptar()
        End Sub

        ''' <summary>Takes the quantity asked from each selected row (the units in stock first).</summary>
        Private Sub Aceptar()
            If dgvStock.SelectedRows.Count = 0 Then Exit Sub
            Dim cantidad = CInt(nudCantidad.Value)
            Dim elegidos As New List(Of producto_stk)
            For Each fila As DataGridViewRow In dgvStock.SelectedRows
                Dim f = DirectCast(fila.DataBoundItem, FilaStock)
                ' Units with a higher cantidad come first, so units in stock come before those at
                ' 0. Ties go by id: ascending (oldest first), or descending when _ordenDescendente
                ' is set.
                Dim orden = f.Unidades.OrderByDescending(Function(u) u.cantidad)
                Dim unidades = If(_ordenDescendente, orden.ThenByDescending(Function(u) u.id), orden.ThenBy(Function(u) u.id)).ToList
                ' The warning only applies when grouping; it tells the user the row has fewer
                ' units than asked and all of them will be taken.
                If _agrupar AndAlso unidades.Count < cantidad Then
                    MessageBox.Show("Hay " & unidades.Count & " unidades de " & f.descripcion & " en " & f.v_Deposito & "; se toman todas.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' When grouping, the first cantidad units of the ordered list are taken: asking
                ' for 2 from ids 7 (1), 3 (1) and 5 (0) gives 3 and 7. When not grouping the row's
                ' single unit is taken and the quantity is ignored.
                elegidos.AddRange(If(_agrupar, unidades.Take(cantidad), unidades))
            Next
            ' The units from all selected rows go back in one list, row after row.
            Tag = elegidos
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            ' Cancel still leaves a list in Tag, though an empty one, so callers can read it
            ' without a Nothing check.
            Tag = New List(Of producto_stk)
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
