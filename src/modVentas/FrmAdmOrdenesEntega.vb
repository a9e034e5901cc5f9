Namespace Global.modVentas
    ''' <summary>
    ''' The delivery orders of a customer (what invoices left to be picked up later) with their
    ''' lines and what is still pending. The customer's screen borrows its tab (Pestaña) after
    ''' Iniciar and calls RefrescarOrdenesEntrega when the tab is shown again. A pickup of a line's
    ''' pending units is recorded (an orden_entrega_retiro_linea; a stock unit leaves the reserved
    ''' deposit) and the order closes when nothing is pending; an order can be voided.
    ''' </summary>
    Public Class FrmAdmOrdenesEntega
        Private ReadOnly _sesion As ClsVariablesSesion
        Private ReadOnly _cliente As cliente
        ''' <summary>
        ''' Set only by Iniciar. Until it is true, RefrescarOrdenesEntrega does nothing, so the
        ''' grids are never bound before their column generation is turned off. The Load handler
        ''' starts the form only when the host screen has not already called Iniciar.
        ''' </summary>
        Private _iniciado As Boolean

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal cliente As cliente)
            InitializeComponent()
            _sesion = sesion
            _cliente = cliente
        End Sub

        ''' <summary>The tab with the customer's delivery orders, to be placed in another screen.</summary>
        Public ReadOnly Property Pestaña As TabPage
            Get
                Return tbpOrdenEntrega
            End Get
        End Property

        Public Sub Iniciar()
            ' Turned off before the first binding, so the grids show only their designed columns
            ' and not one per property of the bound entities.
            dgvOrdenes.AutoGenerateColumns = False
            dgvLineas.AutoGenerateColumns = False
            _iniciado = True
            RefrescarOrdenesEntrega()
        End Sub

        Private Sub FrmAdmOrdenesEntega_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            If Not _iniciado Then Iniciar()
        End Sub

        Public Sub RefrescarOrdenesEntrega()
            ' Without a customer, or with entidad_id 0, the grids keep whatever they were showing.
            If Not _iniciado OrElse _cliente Is Nothing OrElse _cliente.entidad_id = 0 Then Exit Sub
            ' Rebinding replaces the whole order list. The checkbox's one value is passed for both
            ' filter arguments of FillListByEntidad.
            dgvOrdenes.DataSource = orden_entrega.FillListByEntidad(_cliente.entidad_id, chkTodas.Checked, chkTodas.Checked)
            ' With no orders there is no current row, so the lines grid is cleared here rather
            ' than left showing the previous order's lines.
            If dgvOrdenes.RowCount = 0 Then dgvLineas.DataSource = Nothing
        End Sub

        Private Sub chkTodas_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodas.CheckedChanged
            RefrescarOrdenesEntrega()
        End Sub

        Private ReadOnly Property OrdenActual As orden_entrega
            Get
                ' Nothing when no row is selected; every caller checks for that before using the
                ' order.
                If dgvOrdenes.CurrentRow Is Nothing Then Return Nothing
                Return CType(dgvOrdenes.CurrentRow.DataBoundItem, orden_entrega)
            End Get
        End Property

        Private Sub dgvOrdenes_SelectionChanged(sender As Object, e As EventArgs) Handles dgvOrdenes.SelectionChanged
            ' Voided lines are hidden. ToList binds the grid to a list built from the order's
            ' lines at this moment.
            dgvLineas.DataSource = If(OrdenActual Is Nothing, Nothing, OrdenActual.lstOrdenEntregaLinea.Where(Function(l) Not l.vEstaAnulada).ToList)
        End Sub

        Private Sub cmsOrdenes_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsOrdenes.Opening
            Dim o = OrdenActual
            ' A pickup needs an open order and a selected line with units still pending. For
            ' example, a line of 5 with 3 already picked up has 2 pending, so the item is enabled.
            mnuRetiro.Enabled = o IsNot Nothing AndAlso Not o.cerrada AndAlso dgvLineas.CurrentRow IsNot Nothing AndAlso
                                CType(dgvLineas.CurrentRow.DataBoundItem, orden_entrega_linea).v_CantidadPendienteEntrega > 0
            ' Voiding needs an order that is not already voided and no active pickup on any of its
            ' lines. Once anything has been picked up, this menu cannot void the order.
            mnuAnular.Enabled = o IsNot Nothing AndAlso Not o.vEstaAnulada AndAlso Not o.lstOrdenEntregaLinea.Exists(Function(l) l.lstOrdenEntregaRetiroLineaActivas.Count > 0)
        End Sub

        ''' <summary>Records a pickup of the selected line's pending units (as many as the user says).</summary>
        Private Sub mnuRetiro_Click(sender As Object, e As EventArgs) Handles mnuRetiro.Click
            If dgvLineas.CurrentRow Is Nothing Then Return
            Dim linea = CType(dgvLineas.CurrentRow.DataBoundItem, orden_entrega_linea)
            Dim pendiente = linea.v_CantidadPendienteEntrega
            ' The dialog starts at the pending quantity and returns the typed value in its Tag.
            Dim frm As New modFunciones.FrmIngresar("Cantidad que retira de " & linea.descripcion & " (pendiente " & pendiente & ")", "Cantidad", pendiente, "D"c, 0, True, True)
            If frm.ShowDialog <> DialogResult.OK Then Return
            Dim cantidad = CDec(frm.Tag)
            ' With 2 pending, 0 and 2.5 are rejected and 1 or 2 are accepted.
            If cantidad <= 0 OrElse cantidad > pendiente Then
                MessageBox.Show("La cantidad debe ser mayor a cero y no superar lo pendiente (" & pendiente & ").", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            Dim cls As New ClsMain
            ' The pickup, the stock exit and the order's new state are written in one transaction:
            ' all are committed, or all are rolled back on any error. The list is refreshed either
            ' way.
            cls.IniciarTrn()
            Try
                RegistrarRetiro(linea, cantidad, cls)
                cls.gettrn.Commit()
            Catch ex As Exception
                cls.gettrn.Rollback()
                MessageBox.Show("No se pudo registrar el retiro." & vbNewLine & ex.Message)
            End Try
            RefrescarOrdenesEntrega()
        End Sub

        ''' <summary>
        ''' Writes the pickup in the open transaction: the pickup row, the stock unit's exit from
        ''' the reserved deposit (when the line is a stock unit) and the order's state.
        ''' </summary>
        Public Shared Sub RegistrarRetiro(ByVal linea As orden_entrega_linea, ByVal cantidad As Decimal, ByVal cls As ClsMain)
            ' Shared method, so the user comes from ClsVariablesSesion.Instancia rather than the
            ' form's session. The pickup is recorded against the line's own deposit.
            Dim retiro As New orden_entrega_retiro_linea With {.orden_entrega_linea_id = linea.id, .cantidad = cantidad, .fechahora = ClsMain.FechaHora,
                                                               .usuario_id = ClsVariablesSesion.Instancia.Usuario.id, .deposito_id = linea.deposito_id}
            retiro.Insert(cls.getConn, cls.gettrn)
            ' The stock exit is written only when the invoice line carries a stock unit. It leaves
            ' the same deposit the pickup names.
            If linea.Factura_linea.producto_stk_id > 0 Then
                Dim mov As New movimiento With {.fechahora = ClsMain.FechaHora, .producto_stk_id = linea.Factura_linea.producto_stk_id, .deposito_id = linea.deposito_id,
                                                .usuario_id = ClsVariablesSesion.Instancia.Usuario.id, .factura_id = linea.Factura_linea.factura_id,
                                                .movimiento_estado_id = movimiento_estado.getIdEstado("ENTREGA", "EGRESO")}
                mov.Insert(cls.getConn, cls.gettrn)
            End If
            Dim oe = linea.Orden_entrega
            ' The order's line list and the line's active-pickup list are set to Nothing here,
            ' after the pickup is inserted.
            oe.lstOrdenEntregaLinea = Nothing
            linea.lstOrdenEntregaRetiroLineaActivas = Nothing
            ' Pending for the whole order is the sum of its non-voided lines minus the sum of
            ' their non-voided pickups; IFNULL counts no pickups as 0. For example, lines of 4 and
            ' 2 with pickups of 3 and 3 give 0.
            Dim pendiente = EntidadBase.EscalarSQL(cls.getConn, cls.gettrn, "SELECT SUM(l.cantidad) - IFNULL((SELECT SUM(r.cantidad) FROM orden_entrega_retiro_linea r JOIN orden_entrega_linea l2 ON l2.id=r.orden_entrega_linea_id " &
                                                   "WHERE l2.orden_entrega_id=@p0 AND l2.anulada IS NULL AND r.anulada IS NULL),0) FROM orden_entrega_linea l WHERE l.orden_entrega_id=@p0 AND l.anulada IS NULL", oe.id)
            ' A NULL result (no non-voided lines) or a result of 0 or less closes the order;
            ' anything above 0 marks it PARCIAL.
            If pendiente Is Nothing OrElse CDec(pendiente) <= 0 Then
                oe.cerrada = True
                oe.estado = "CERRADA"
            Else
                oe.estado = "PARCIAL"
            End If
            oe.Update(cls.getConn, cls.gettrn)
        End Sub

        Private Sub mnuAnular_Click(sender As Object, e As EventArgs) Handles mnuAnular.Click
            Dim o = OrdenActual
            If o Is Nothing Then Return
            ' No is the default button.
            If MessageBox.Show("¿Anula la orden de entrega " & o.nro_orden & "?", "Anular", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
            Dim cls As New ClsMain
            cls.IniciarTrn()
            Try
                ' One timestamp marks the lines and the order alike.
                Dim ahora = ClsMain.FechaHora
                ' Lines already voided are skipped, so they keep their earlier anulada value.
                For Each l In o.lstOrdenEntregaLinea.Where(Function(x) Not x.vEstaAnulada)
                    l.anulada = ahora
                    l.Update(cls.getConn, cls.gettrn)
                Next
                o.anulada = ahora
                o.cerrada = True
                o.estado = "CERRADA"
                o.Update(cls.getConn, cls.gettrn)
                ' The log names the user of the session given to the constructor.
                Dim lg As New log("ANULACION ORDEN ENTREGA", "orden_entrega", o.id, _sesion.Usuario.ApeyNom & " anula la orden de entrega " & o.nro_orden & " de la factura " & o.nro_factura)
                lg.Insert(cls.getConn, cls.gettrn)
                cls.gettrn.Commit()
            Catch ex As Exception
                cls.gettrn.Rollback()
                MessageBox.Show("No se pudo anular la orden." & vbNewLine & ex.Message)
            End Try
            RefrescarOrdenesEntrega()
        End Sub
    End Class
End Namespace
