' Drives the Reposiciones, Ventas and Remitos tabs of the branch management form: each tab loads
' its data through the shared Cls object when it is selected or its filters change, then binds the
' loaded list to a master grid wrapped in a SortList. Selecting one master row fills the detail
' grids, and for remitos the chosen remito is put into ClsModCompraRemito.Remito, which
' getRemitoLineas then reads. A grouped/ungrouped checkbox decides which of two detail grids is
' visible and filled. Deliveries and cancellations run inside a transaction on Cls, committing or
' rolling back before the list is reloaded.
Imports modEntities
Imports modPermisos
Imports modReportes
Imports modStock

Partial Public Class FrmGestionSucursal
    Inherits Form

    Private Sub tabGestion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabGestion.SelectedIndexChanged
        ' Mono raises this while the tabs are cleared in the constructor, with no tab selected.
        If tabGestion.SelectedTab Is Nothing Then Exit Sub
        ' The tab is matched by control Name, so each branch reloads that tab's data every time
        ' the tab is entered.
        Select Case tabGestion.SelectedTab.Name
            Case tabVentas.Name : BuscarFacturasVenta()
            ' Goes through the link handler, passing Nothing for both arguments, so the Remitos
            ' tab always opens in the received mode with its columns set up before loading.
            Case tabRemitos.Name : lklRemRecibidos_LinkClicked(Nothing, Nothing)
            Case tabHojaRuta.Name : BuscarHojas()
            Case tabReposicion.Name
                BuscarReposiciones()
        End Select

        ' Any tab other than Remitos resets the reposiciones grouped checkbox, and any tab other
        ' than Reposicion resets the remitos one; if the value changes, the checkbox's
        ' CheckedChanged handler refreshes that grid's detail.
        If tabGestion.SelectedTab.Name <> tabRemitos.Name Then
            chkRemitoLineaRepoAgrupado.Checked = True
        End If
        If tabGestion.SelectedTab.Name <> tabReposicion.Name Then
            chkRemitoLineaAgrupado.Checked = True
        End If

    End Sub

    'reposiciones
#Region "Reposiciones"

    Private Sub BuscarReposiciones()
        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor paint before the load blocks the UI thread.
        Application.DoEvents()
        ' A reversed date range skips the search and leaves the grids unchanged.
        If dtpDesdeReposiciones.Value <= dtpHastaReposiciones.Value Then
            ' Forces grouped mode before loading, so CargarListaReposicion is always called with
            ' True here.
            chkRemitoLineaRepoAgrupado.Checked = True
            Cls.CargarListaReposicion(dtpDesdeReposiciones.Value, dtpHastaReposiciones.Value, CInt(cbxDepositoOrigen.SelectedValue), CInt(cbxDepositoDestino.SelectedValue), chkRemitoLineaRepoAgrupado.Checked)
            ' Filters the loaded remitos by remito number; an empty or blank box matches every
            ' remito, because String.Contains("") is True.
            dgvReposiciones.DataSource = New SortList(Of remito)(Cls.lstRemito.Where(Function(x) x.num_remito.Contains(txtNroRemito.Text.Trim)).ToList())
            ' With no rows, SelectionChanged may not clear the grouped detail grid, so it is
            ' emptied here.
            If dgvReposiciones.RowCount = 0 Then
                dgvRemitoLineaRepoAgrupado.DataSource = Nothing
            End If
        End If
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    Private Sub cbxDepositoDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxDepositoDestino.SelectedIndexChanged
        BuscarReposiciones()
    End Sub

    Private Sub btnBuscarReposiciones_Click(sender As Object, e As EventArgs) Handles btnBuscarReposiciones.Click
        BuscarReposiciones()
    End Sub

    Private Sub chkRemitoLineaRepoAgrupado_CheckedChanged(sender As Object, e As EventArgs) Handles chkRemitoLineaRepoAgrupado.CheckedChanged
        If dgvReposiciones.CurrentRow IsNot Nothing AndAlso dgvReposiciones.SelectedRows.Count = 1 Then
            dgvReposiciones_SelectionChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail only when exactly one row is selected; otherwise the shared Remito is set
    ''' to Nothing and both detail grids are emptied.
    ''' </summary>
    Private Sub dgvReposiciones_SelectionChanged(sender As Object, e As EventArgs) Handles dgvReposiciones.SelectionChanged
        If dgvReposiciones.CurrentRow IsNot Nothing AndAlso dgvReposiciones.SelectedRows.Count = 1 Then
            ' Stores the row's remito in ClsModCompraRemito, which getRemitoLineas reads below, so
            ' this assignment has to come before those calls.
            ClsModCompraRemito.Remito = DirectCast(dgvReposiciones.CurrentRow.DataBoundItem, modEntities.remito)
            ' remitoAnteriorSeleccionadoId is also written by the remitos grid, so it holds the id
            ' of whichever remito was last selected on either tab.
            If remitoAnteriorSeleccionadoId <> ClsModCompraRemito.Remito.id Then
                remitoAnteriorSeleccionadoId = ClsModCompraRemito.Remito.id
            End If
            ' Exactly one split panel shows: grouped mode shows Panel1 and hides Panel2, and
            ' ungrouped mode does the opposite.
            splDetalleRemitoRepo.Panel1Collapsed = Not chkRemitoLineaRepoAgrupado.Checked
            splDetalleRemitoRepo.Panel2Collapsed = chkRemitoLineaRepoAgrupado.Checked
            If chkRemitoLineaRepoAgrupado.Checked Then
                ' The checkbox value is passed to getRemitoLineas to choose grouped or ungrouped
                ' lines, and the detail grid not in use is cleared.
                dgvRemitoLineaRepoAgrupado.DataSource = New SortList(Of remitoLineaViewModel)(ClsModCompraRemito.getRemitoLineas(chkRemitoLineaRepoAgrupado.Checked))
                dgvRemitoLineaRepoAgrupado.Sort(colRemitoAgrupadoRepoDesc, System.ComponentModel.ListSortDirection.Ascending)
                dgvRemitoMovimientoRepo.DataSource = Nothing
            Else
                dgvRemitoMovimientoRepo.DataSource = New SortList(Of remitoLineaViewModel)(ClsModCompraRemito.getRemitoLineas(chkRemitoLineaRepoAgrupado.Checked))
                dgvRemitoMovimientoRepo.Sort(colRemitoRepoMovimientoCodigo, System.ComponentModel.ListSortDirection.Ascending)
                dgvRemitoLineaRepoAgrupado.DataSource = Nothing
            End If
            gbxDetalleRepo.Text = "Detalle Remito Nro.: " & ClsModCompraRemito.Remito.num_remito
        Else
            ClsModCompraRemito.Remito = Nothing
            gbxDetalleRepo.Text = "Detalle"
            dgvRemitoLineaRepoAgrupado.DataSource = Nothing
            dgvRemitoMovimientoRepo.DataSource = Nothing
        End If
    End Sub

    Private Sub btnReimprimirRepo_Click(sender As Object, e As EventArgs) Handles btnReimprimirRepo.Click
        If dgvReposiciones.CurrentRow IsNot Nothing Then
            ' The answer is used as a nullable Boolean: Nothing skips the report, True prints
            ' grouped lines and False prints ungrouped ones.
            Dim mostrarAgrupado = ClsRemito.PreguntarRemitoAgrupado()
            If mostrarAgrupado IsNot Nothing Then
                With New FrmConsultaReports
                    Dim rp = New rptRemitoReposicion()
                    If Not mostrarAgrupado Then
                        ' For the ungrouped report, lst_RemitoLinea is set to Nothing on the
                        ' remito bound to the row itself before it is passed to the report.
                        DirectCast(dgvReposiciones.CurrentRow.DataBoundItem, remito).lst_RemitoLinea = Nothing
                    End If
                    ' The row's bound object goes to CargarDatos together with the chosen
                    ' grouping.
                    rp.CargarDatos(dgvReposiciones.CurrentRow.DataBoundItem, mostrarAgrupado)
                    .ReportViewer1.Report = rp
                    .ReportViewer1.RefreshReport()
                    .Show()
                End With
            End If
        End If
    End Sub

    Private Sub btnAnularRepo_Click(sender As Object, e As EventArgs) Handles btnAnularRepo.Click
    End Sub

#End Region

    'ventas
#Region "Ventas"

    Private Sub BuscarFacturasVenta()
        ' Collects the cliente_categoria objects stored in the Tag of each checked category menu
        ' item.
        Dim cliCat = (From i In tsmiCategorias.DropDownItems Where DirectCast(i, ToolStripMenuItem).Checked Select DirectCast(DirectCast(i, ToolStripMenuItem).Tag, cliente_categoria)).ToList
        Cls.CargarFacturas("venta", dtpDesdeVenta.Value, dtpHastaVenta.Value, CStr(cbxFacturaEstados.SelectedValue))
        ' Keeps only invoices whose client category is among the checked ones; with no category
        ' checked the list ends up empty and the no-results label shows.
        Cls.lstFactura = Cls.lstFactura.FindAll(Function(i) cliCat.Contains(i.Cliente.cliente_categoria))
        ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsFactura.Position = 0
        bgsFactura.DataSource = New SortList(Of modEntities.factura)(Cls.lstFactura)
        ' False means only values are refreshed, not the column schema.
        bgsFactura.ResetBindings(False)
        If dgvFacturasVenta.RowCount = 0 Then
            lblResultadoVentas.Visible = True
        Else
            lblResultadoVentas.Visible = False
        End If
    End Sub

    Private Sub btnBuscarFactura_Click(sender As Object, e As EventArgs) Handles btnBuscarFactura.Click
        BuscarFacturasVenta()
    End Sub

    ''' <summary>
    ''' Binds every raw line of the current invoice without grouping, and empties the grid when
    ''' there is no current row.
    ''' </summary>
    Private Sub dgvFacturas_SelectionChanged(sender As Object, e As EventArgs)
        If dgvFacturasVenta.CurrentRow IsNot Nothing Then
            dgvLineasFacturaVenta.DataSource = New SortList(Of factura_linea)(DirectCast(dgvFacturasVenta.CurrentRow.DataBoundItem, modEntities.factura).lst_FacturaLinea)
        Else
            dgvLineasFacturaVenta.DataSource = Nothing
        End If
    End Sub

    Private Sub dgvFacturasVenta_SelectionChanged(sender As Object, e As EventArgs) Handles dgvFacturasVenta.SelectionChanged
        If dgvFacturasVenta.SelectedRows.Count = 1 Then
            ' Lines sharing product, price, barcode, promotion line and discount become one row:
            ' cant counts them, bonificacion and vSubtotal are summed, and all other fields come
            ' from the first line. For example, three lines of one product at the same price give
            ' a single row with cant = 3. The description shows once when the line and product
            ' texts match, otherwise as "line / product".
            dgvLineasFacturaVenta.DataSource = (From l In DirectCast(dgvFacturasVenta.CurrentRow.DataBoundItem, modEntities.factura).lst_FacturaLinea
                                                Group By l.Producto_stk.producto_id, l.precio, l.cod_bar, l.promocion_linea_id, l.Promocion_linea.descuento Into Group
                                                Select cant = Group.Count(),
                                                    descrip = IIf(Group.First().descripcion = Group.First().Producto_stk.descripcion, Group.First().descripcion, Group.First().descripcion & " / " & Group.First().Producto_stk.descripcion),
                                                    Group.First().Producto_stk.Producto, Group.First().v_DepositoProd, Group.First().precio, bonificacion = Group.Sum(Function(x) x.bonificacion), vSubtotal = Group.Sum(Function(x) x.v_Subtotal), Group.First().iva,
                                                    Group.First().cod_bar, Group.First().Producto_stk.producto_id, Group.First().producto_stk_id, Group.First().promocion_linea_id, Group.First().combo_id).ToList
            ' Payments are bound straight to the invoice's lst_Pago list.
            dgvPagosFacturaVenta.DataSource = DirectCast(dgvFacturasVenta.CurrentRow.DataBoundItem, modEntities.factura).lst_Pago
            gbxLineasCompras.Text = "Items de la Factura Nro: " & DirectCast(dgvFacturasVenta.CurrentRow.DataBoundItem, modEntities.factura).nro_factura
            gbxPagos.Text = "Pagos de la Factura Nro: " & DirectCast(dgvFacturasVenta.CurrentRow.DataBoundItem, modEntities.factura).nro_factura
        Else
            gbxLineasCompras.Text = "Items de la Factura Nro: "
            gbxPagos.Text = "Pagos de la Factura Nro: "
            dgvLineasFacturaVenta.DataSource = Nothing
            dgvPagosFacturaVenta.DataSource = Nothing
        End If
    End Sub

    Private Sub btnExportarVentas_Click(sender As Object, e As EventArgs) Handles btnExportarVentas.Click
        ' Exports only when the grid has rows.
        If dgvFacturasVenta.RowCount > 0 Then
            modFunciones.FuncUtiles.DataGridView2Excel(dgvFacturasVenta)
        End If
    End Sub

#End Region

    'remitos
#Region "Remitos"

    Private Sub BuscarRemitos()
        ' When the branch combo is hidden, which is when chkEntidad is checked, 0 is passed as the
        ' branch id; remitosRecibidos comes from whichever link was clicked last.
        Cls.CargarListaRemitos(remitosRecibidos, chkEntidad.Checked, dtpDesdeRem.Value, dtpHastaRem.Value, CInt(IIf(cbxSucursalesRemito.Visible, cbxSucursalesRemito.SelectedValue, 0)), chkRemitoLineaAgrupado.Checked)
        dgvRemitos.DataSource = New SortList(Of remito)(Cls.lstRemito.Where(Function(x) x.num_remito.Contains(txtNroRem.Text.Trim)).ToList())
        If dgvRemitos.RowCount = 0 Then
            dgvRemitoLineaAgrupado.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Paints cancelled remitos red, setting the selection colour as well so a selected cancelled
    ''' row stays red.
    ''' </summary>
    Private Sub PintarRemitos()
        For Each row As DataGridViewRow In dgvRemitos.Rows
            Dim remitoFila As remito = DirectCast(row.DataBoundItem, remito)
            If remitoFila.anulado Then
                row.DefaultCellStyle.BackColor = Color.Red
                row.DefaultCellStyle.SelectionBackColor = Color.Red
            End If
        Next
    End Sub

    Private Sub cbxSucursales_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxSucursalesRemito.SelectedIndexChanged
        BuscarRemitos()
    End Sub

    ''' <summary>
    ''' Switches to received mode: the bold font marks the active link, and the origin and
    ''' destination-deposit columns are shown before reloading.
    ''' </summary>
    Private Sub lklRemRecibidos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklRemRecibidos.LinkClicked
        lklRemRecibidos.Font = New Font("Verdana", 10, FontStyle.Bold)
        lklRemEnviados.Font = New Font("Verdana", 10, FontStyle.Regular)
        gbxRemitos.Text = "Remitos Recibidos"
        remitosRecibidos = True
        colOrigen.Visible = True
        colDestino.Visible = False
        colClienteSuc.Visible = False
        colDepositoOrigen.Visible = False
        colDepositoDestino.Visible = True
        chkEntidad.Text = "Prov."
        BuscarRemitos()
    End Sub

    Private Sub lklRemEnviados_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklRemEnviados.LinkClicked
        lklRemRecibidos.Font = New Font("Verdana", 10, FontStyle.Regular)
        lklRemEnviados.Font = New Font("Verdana", 10, FontStyle.Bold)
        gbxRemitos.Text = "Remitos Enviados"
        remitosRecibidos = False
        colOrigen.Visible = False
        colDestino.Visible = True
        colDepositoOrigen.Visible = True
        colDepositoDestino.Visible = False
        chkEntidad.Text = "Clientes"
        BuscarRemitos()
    End Sub

    Private Sub btnBuscarRem_Click(sender As Object, e As EventArgs) Handles btnBuscarRem.Click
        BuscarRemitos()
    End Sub

    ''' <summary>
    ''' Checking the entity box hides the branch filter and shows the client column; either way the
    ''' list is reloaded.
    ''' </summary>
    Private Sub chkClientes_CheckedChanged(sender As Object, e As EventArgs) Handles chkEntidad.CheckedChanged
        If chkEntidad.Checked Then
            cbxSucursalesRemito.Visible = False
            colClienteSuc.Visible = True
        Else
            cbxSucursalesRemito.Visible = True
            colClienteSuc.Visible = False
        End If
        BuscarRemitos()
    End Sub

    ''' <summary>
    ''' Redraws the detail for the current row in the newly chosen grouped or ungrouped layout.
    ''' </summary>
    Private Sub chkRemitoLineaAgrupado_CheckedChanged(sender As Object, e As EventArgs) Handles chkRemitoLineaAgrupado.CheckedChanged
        If dgvRemitos.CurrentRow IsNot Nothing AndAlso dgvRemitos.SelectedRows.Count = 1 Then
            dgvRemitos_SelectionChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rules as the reposiciones grid: exactly one selected row, the remito stored
    ''' in ClsModCompraRemito before its lines are read, and one detail panel per mode.
    ''' </summary>
    Private Sub dgvRemitos_SelectionChanged(sender As Object, e As EventArgs) Handles dgvRemitos.SelectionChanged
        If dgvRemitos.CurrentRow IsNot Nothing AndAlso dgvRemitos.SelectedRows.Count = 1 Then
            ClsModCompraRemito.Remito = DirectCast(dgvRemitos.CurrentRow.DataBoundItem, modEntities.remito)
            If remitoAnteriorSeleccionadoId <> ClsModCompraRemito.Remito.id Then
                remitoAnteriorSeleccionadoId = ClsModCompraRemito.Remito.id
            End If
            splDetalleRemito.Panel1Collapsed = Not chkRemitoLineaAgrupado.Checked
            splDetalleRemito.Panel2Collapsed = chkRemitoLineaAgrupado.Checked
            If chkRemitoLineaAgrupado.Checked Then
                dgvRemitoLineaAgrupado.DataSource = New SortList(Of remitoLineaViewModel)(ClsModCompraRemito.getRemitoLineas(chkRemitoLineaAgrupado.Checked))
                dgvRemitoLineaAgrupado.Sort(colRemitoAgrupadoDescripcion, System.ComponentModel.ListSortDirection.Ascending)
                dgvRemitoMovimientos.DataSource = Nothing
            Else
                dgvRemitoMovimientos.DataSource = New SortList(Of remitoLineaViewModel)(ClsModCompraRemito.getRemitoLineas(chkRemitoLineaAgrupado.Checked))
                dgvRemitoMovimientos.Sort(colRemitoMoviminentoCodigo, System.ComponentModel.ListSortDirection.Ascending)
                dgvRemitoLineaAgrupado.DataSource = Nothing
            End If
            gbxDetalleRemito.Text = "Detalle Remito Nro.: " & ClsModCompraRemito.Remito.num_remito
        Else
            ClsModCompraRemito.Remito = Nothing
            gbxDetalleRemito.Text = "Detalle"
            dgvRemitoLineaAgrupado.DataSource = Nothing
            dgvRemitoMovimientos.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Decides which menu actions fit the current remito, and cancels the menu entirely when no row
    ''' is current.
    ''' </summary>
    Private Sub cmsRemitos_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsRemitos.Opening
        If dgvRemitos.CurrentRow IsNot Nothing Then
            With DirectCast(dgvRemitos.CurrentRow.DataBoundItem, modEntities.remito)
                ' Delivery is offered only for an undelivered remito with no destination branch
                ' (destination id 0) that this session's branch sent.
                If .v_entregado = "" And (.sucursal_destino_id = 0 And .sucursal_origen_id = ClsVariablesSesion.Instancia.Sucursal.id) Then
                    btnRemitoEntregado.Visible = True
                Else
                    btnRemitoEntregado.Visible = False
                End If
                ' Cancellation is offered only for an undelivered remito that this session's
                ' branch sent to another branch (destination id above 0).
                If .v_entregado = "" And (.sucursal_origen_id = ClsVariablesSesion.Instancia.Sucursal.id And .sucursal_destino_id > 0) Then
                    btnAnularRemito.Visible = True
                Else
                    btnAnularRemito.Visible = False
                End If
            End With
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub btnRemitoEntregado_Click(sender As Object, e As EventArgs) Handles btnRemitoEntregado.Click
        If dgvRemitos.SelectedRows.Count = 1 Then
            Dim bRes = False
            ' The transaction is opened before Try, so the Catch can roll it back; the list
            ' reloads only when the commit succeeded.
            Cls.IniciarTrn()
            Try
                Cls.EntregarRemito(DirectCast(dgvRemitos.CurrentRow.DataBoundItem, modEntities.remito))
                Cls.gettrn.Commit()
                bRes = True
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show("Erro al entregar el remito", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            If bRes Then
                BuscarRemitos()
            End If
        End If
    End Sub

    Private Sub btnRemReimprimir_Click(sender As Object, e As EventArgs) Handles btnRemReimprimir.Click
        If dgvRemitos.CurrentRow IsNot Nothing Then
            Dim mostrarAgrupado = ClsRemito.PreguntarRemitoAgrupado()
            If mostrarAgrupado IsNot Nothing Then
                With New FrmConsultaReports
                    Dim rp = New rptRemitoReposicion()
                    rp.CargarDatos(dgvRemitos.CurrentRow.DataBoundItem, mostrarAgrupado)
                    .ReportViewer1.Report = rp
                    .ReportViewer1.RefreshReport()
                    .Show()
                End With
            End If
        End If
    End Sub

    Private Sub btnRemInterno_Click(sender As Object, e As EventArgs) Handles btnRemInterno.Click
        ' The dialog is detached from the MDI parent because WinForms cannot show an MDI child
        ' modally; the list reloads only on an OK result.
        With ClsPermisos.loadForm(New FrmRemitoCantidad(ClsVariablesSesion.Instancia, True), False)
            .MdiParent = Nothing
            If .ShowDialog() = DialogResult.OK Then
                BuscarRemitos()
            End If
        End With
    End Sub

    Private Sub btnAnularRemito_Click(sender As Object, e As EventArgs) Handles btnAnularRemito.Click
        Dim cls_Stock = New ClsRemito
        ' The selected remito is attached to a new ClsRemito, which AnularRemitoCantidad works on.
        cls_Stock.Remito = dgvRemitos.CurrentRow.DataBoundItem
        ' The "ANULAR_REMITO" permission is checked for the session user before the user is asked
        ' to confirm.
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ANULAR_REMITO", True, "", "Creado dinamicamente, agregar descripcion") Then
            If MessageBox.Show("Esta seguro que desea anular el Remito Nro.: " & cls_Stock.Remito.num_remito & " ?", "Anular Remito", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                Dim rmt = CType(dgvRemitos.CurrentRow.DataBoundItem, remito)
                If rmt IsNot Nothing Then
                    Cls.IniciarTrn()
                    Try
                        ' Cancels with anulaMovimientoDelDeposito False and esTransfAnulada True,
                        ' inside the transaction opened above; any exception rolls back and shows
                        ' its message.
                        cls_Stock.AnularRemitoCantidad(anulaMovimientoDelDeposito:=False, esTransfAnulada:=True)
                        Cls.gettrn.Commit()
                        MessageBox.Show("El Remito Nro.: " & cls_Stock.Remito.num_remito & " se ha anulado con éxito.", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex As Exception
                        Cls.gettrn.Rollback()
                        MessageBox.Show("Error al intentar anular el remito." & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    ' Reloads after both success and failure, so the grid reflects the database
                    ' either way.
                    BuscarRemitos()
                End If
            End If
        End If
    End Sub

#End Region

End Class
