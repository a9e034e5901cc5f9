' Event handlers and helpers for the customer invoice form. They cover payment entry (adding
' payments, a card shortcut, capping an advance amount), rounding lines, refinancing into
' installments, per-line price changes, reselecting stock units for a grid row, and loading the
' deposit list for the chosen seller. Most handlers work on the shared state in Cls (Factura,
' Pago, FacturaLinea), and ClsCob is used for refinancing. After changing
' Cls.Factura.lst_FacturaLinea they call ActualizarLineas(False) to rebuild the grid. After
' changing payments they reset bgsPagos and recalculate totals, so both views stay in step with
' the lists.
Imports modEntities
Imports modFunciones
Imports modTesoreria
Imports modPermisos
Imports modStock
Imports modEstilos
Imports modSiut

Partial Public Class FrmFacturaCliente
    Inherits Form

    ''' <summary>
    ''' Lets the user lower the amount of the selected payment when it is backed by a credit-note
    ''' advance of the customer. The limit is the gross value of the advance's first line: price
    ''' 1000 with iva 21 gives 1000 * 121 / 100 = 1210.
    ''' </summary>
    Private Sub ModificarAnticipoPago()
        ' The advance is matched by the id of the invoice attached to the current payment. When no
        ' advance matches, the method does nothing.
        Dim factura = Cls.lstNCAnticipos.Find(Function(x) x.id = Cls.Pago.Factura.id)
        If factura IsNot Nothing Then
            Dim linea As factura_linea = factura.lst_FacturaLinea.First
            Dim max_cant = Math.Round(linea.precio * (100 + linea.iva) / 100, 2)
            Dim frm As New FrmIngresar("Utilizar anticipos del cliente por un total de $" & max_cant, "Importe", Cls.Pago.importe, "D", 0, True, True)
            If frm.ShowDialog = DialogResult.OK Then
                Dim cant As Decimal = frm.Tag
                ' An amount above the limit reopens the prompt by calling this method again, so
                ' the user is asked until the amount fits or the dialog is cancelled.
                If cant > max_cant Then
                    ModificarAnticipoPago()
                Else
                    Cls.Pago.importe = cant
                    ' The binding is reset before the totals are recalculated, so the payments
                    ' grid shows the new amount.
                    bgsPagos.ResetBindings(False)
                    CalcularTotalFactura()
                End If

            End If
        End If
    End Sub
    Private Sub foto_Click(sender As Object, e As EventArgs) Handles foto.Click
        foto.Visible = False
    End Sub
    Private Sub AgregarRedondeoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnAgregarRedondeo.Click
        If dgvLineas.CurrentRow Is Nothing Then Exit Sub
        ' The dialog is seeded with the current difference from CalcularDiferencia, so accepting
        ' the default rounds the invoice off exactly. The handler exits when no grid row is
        ' current, even though the new line does not depend on that row.
        Dim frm As New FrmIngresar("Ingrese el importe para redondeo", "Redondear", CalcularDiferencia(), "D", 1, True, True)
        If frm.ShowDialog = DialogResult.OK Then
            ' The rounding service id comes from the SERVICIO_REDONDEO parameter, with "9" as the
            ' default the parameter lookup receives.
            Dim servicio_id As Integer = parametro.GetValor("SERVICIO_REDONDEO", "9", "Servicio ajuste por redondeo")
            Cls.FacturaLinea = Nothing
            With Cls.FacturaLinea
                ' The rounding amount goes into bonificacion on a single unit in currency 1, not
                ' into the price; bonificacion is subtracted, so the amount goes in with its sign turned.
                .bonificacion = CDec(.bonificacion - frm.Tag)
                .servicio_id = servicio_id
                .cantidad = 1
                .moneda_id = 1
                .descripcion = .Servicio.descripcion
            End With
            Cls.Factura.lst_FacturaLinea.Add(Cls.FacturaLinea)
            ActualizarLineas(False)
            ' Redondeo records that a rounding line has been added to this invoice.
            Redondeo = True
        End If
    End Sub
    Private Sub nudCuotas_ValueChanged(sender As Object, e As EventArgs) Handles nudCuotas.ValueChanged
        ' The total is recalculated before the final price, so the final price uses the new
        ' installment count.
        CalcularTotalFactura()
        CalcularPrecioFinal()
    End Sub
    Private Sub btnRefinanciacion_Click(sender As Object, e As EventArgs) Handles btnRefinanciacion.Click
        Dim frm As Form
        ' For type "X" the dialog gets the pre-invoice's customer, and True in place of the
        ' invoice's conciliado flag.
        If cbxTipo.Text <> "X" Then
            frm = New DlgCuotasCliente(ClsVariablesSesion.Instancia, Cls.Factura.Cliente, ClsCob.lst_LibroDiarioBlack, True, False, False, Cls.Factura.conciliado)
        Else
            frm = New DlgCuotasCliente(ClsVariablesSesion.Instancia, Cls.Prefactura.Cliente, ClsCob.lst_LibroDiarioBlack, True, False, False, True)
        End If

        If frm.ShowDialog = DialogResult.OK Then
            ' ClsCob is pointed at the current invoice before AgregarCuotasAFactura, so the
            ' installments chosen in the dialog (its Tag) are added to that invoice.
            ClsCob.Factura = Cls.Factura
            If txtObservacion.Text.Length <> 0 Then
                txtObservacion.Text &= vbNewLine & "Factura Refinanciada."
            Else
                txtObservacion.Text = "Factura Refinanciada."
            End If
            ClsCob.AgregarCuotasAFactura(frm.Tag, Cls.FacturaLinea)
            ActualizarLineas(False)
        End If
    End Sub
    ''' <summary>
    ''' Enter is swallowed and turned into a Tab, so the key moves focus to the next control instead
    ''' of reaching the control. The KeyPress handlers below repeat the same pattern.
    ''' </summary>
    Private Sub dtpFecha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpFecha.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub cbxTipo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbxTipo.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub txtLegajo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLegajo.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub cbxDeposito_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbxDeposito.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub nudCuotas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles nudCuotas.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub txtMonto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMonto.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        Else
            ' Any other key goes through FuncUtiles.contDecimal with 2 as the decimal count, and
            ' the character it returns replaces the typed one.
            e.KeyChar = FuncUtiles.contDecimal(txtMonto, e.KeyChar, False, 2)
        End If
    End Sub
    Private Sub cbxFormaPago_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbxFormaPago.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf e.KeyChar = "t" AndAlso dgvPago.RowCount = 0 AndAlso IsNumeric(txtMonto.Text) Then
            ' The shortcut looks for a card payment method applicable to customers that carries
            ' the comprobante=FACTURA extra. Find repeats the Exists predicate, so it returns the
            ' first such method. With no such method, the key does nothing more.
            If ClsEnumerados.Instancia.Formas_Pago.Exists(Function(f) f.aplicable.ToLower.Contains("cliente") And f.tipo = "TARJETA" And f.hasAdicional("comprobante", "FACTURA")) Then
                Cls.Pago = Nothing
                With Cls.Pago
                    .Forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(f) f.aplicable.ToLower.Contains("cliente") And f.tipo = "TARJETA" And f.hasAdicional("comprobante", "FACTURA"))
                    .forma_pago_id = .Forma_pago.id
                    ' The amount comes from CalcularImportePago and is multiplied by the
                    ' installment count. The same count goes into the card data, and the coupon
                    ' starts at 0.
                    .importe = CalcularImportePago()
                    .PagoTarjeta.cuotas = nudCuotas.Value
                    .PagoTarjeta.cupon = 0
                End With
                btnAgregarPago_Click(Nothing, Nothing)
            End If
        End If
    End Sub
    Private Sub cbxVendedor_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cbxVendedor.KeyDown
        ' Enter jumps straight to the product code box rather than to the next control in tab
        ' order.
        If e.KeyValue = Keys.Enter Then
            e.Handled = True
            txtCodigoProducto.Focus()
        End If
    End Sub
    Private Sub nudCuotas_Enter(sender As Object, e As EventArgs) Handles nudCuotas.Enter
        ' The whole numeric text is selected on entry, so typing replaces the installment count
        ' instead of appending to it.
        nudCuotas.Select(0, nudCuotas.Value.ToString.Length)
    End Sub
    Private Sub cbxFormaPago_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxFormaPago.SelectedIndexChanged
        If cbxFormaPago.SelectedItem IsNot Nothing Then
            If DirectCast(cbxFormaPago.SelectedItem, forma_pago).tipo = "CTA CTE" Then
                pnlCuotas.Visible = True
                CalcularPrecioFinal()
            Else
                ' For any payment method other than CTA CTE the count returns to 1 and the panel
                ' is hidden. If the value actually changes, nudCuotas_ValueChanged recalculates
                ' the totals.
                nudCuotas.Value = 1
                pnlCuotas.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' The deposit combo's display and value members are set on every change, before its data
    ''' source is replaced.
    ''' </summary>
    Private Sub cbxVendedor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxVendedor.SelectedIndexChanged
        With cbxDeposito
            .DisplayMember = "v_NombreDesc"
            .ValueMember = "id"
        End With
        If cbxVendedor.SelectedItem IsNot Nothing AndAlso cbxVendedor.Items.Count > 0 Then
            Dim cliUsr As usuario_sucursal = cbxVendedor.SelectedItem
            Dim lista_depositos As New List(Of deposito)
            filtrarPermisoDeposito = deposito_entidad.FiltrarPermisoDepositos(permisoDeposito)
            ' The deposit permission setting decides the source. Either the permission-filtered
            ' deposits of the session's branch list for that user, or the deposits linked to the
            ' seller's entity whose sector belongs to the current branch.
            If filtrarPermisoDeposito Then
                lista_depositos = deposito_entidad.DepositosFiltrados(ClsEnumerados.Instancia.lst_DepositoSucursal, permisoDeposito, cliUsr.usuario_id)
            Else
                lista_depositos = (From de As deposito_entidad In DirectCast(cliUsr.Usuario, entidad).lst_DepositoEntidad Where de.Deposito.Sector.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id).Select(Of deposito)(Function(de) de.Deposito).ToList
            End If
            cbxDeposito.DataSource = lista_depositos
            ' The combo is enabled only when the seller's entity has more than one deposit link.
            ' It is not disabled here otherwise.
            If DirectCast(cliUsr.Usuario, entidad).lst_DepositoEntidad.Count > 1 Then
                cbxDeposito.Enabled = True
            End If
            ' The Integer count converts to Boolean, so the lines group is enabled whenever at
            ' least one deposit was loaded and disabled when none was.
            gbxLineas.Enabled = cbxDeposito.Items.Count
            btnBuscarProducto.Enabled = True
        Else
            btnBuscarProducto.Enabled = False
            cbxDeposito.DataSource = Nothing
        End If
    End Sub
    ''' <summary>
    ''' The amount is returned as the total over all installments. For a method in a currency other
    ''' than 1, the peso amount is converted with CotizarDePeso and rounded to 2 decimals first.
    ''' Amount 100 with 3 installments gives 300 in currency 1, or 3 times the rounded converted
    ''' value otherwise.
    ''' </summary>
    Private Function CalcularImportePago()
        If cbxFormaPago.SelectedItem IsNot Nothing AndAlso DirectCast(cbxFormaPago.SelectedItem, forma_pago).moneda_id <> 1 Then
            Return nudCuotas.Value * Math.Round((DirectCast(cbxFormaPago.SelectedItem, forma_pago).Moneda.CotizarDePeso(CDec(txtMonto.Text))), 2)
        Else
            ' CDec throws if txtMonto is not numeric. btnAddPago and the "t" shortcut check
            ' IsNumeric first.
            Return nudCuotas.Value * CDec(txtMonto.Text)
        End If
    End Function
    Private Sub btnAddPago_Click(sender As Object, e As EventArgs) Handles btnAddPago.Click
        ' Nothing happens unless the amount text is numeric.
        If IsNumeric(txtMonto.Text) Then
            If Cls.Factura.lst_Pago.Contains(Cls.Pago) Then Cls.Pago = Nothing ' the selected payment is not the new one
            With Cls.Pago
                .forma_pago_id = cbxFormaPago.SelectedValue
                If DirectCast(cbxFormaPago.SelectedItem, forma_pago).tipo = "CTA CTE" Then
                    ' For CTA CTE the amount covers all installments and the count is stored on
                    ' the payment. Every other method takes the current difference with its sign
                    ' flipped.
                    .importe = CalcularImportePago()
                    .PagoCtaCte.cuotas = nudCuotas.Value
                Else
                    .importe = Diferencia * -1
                End If
            End With

            ' The form is loaded through ClsPermisos.loadForm. IIf evaluates both customers, and
            ' it passes the pre-invoice's customer when its id is above 0, or the invoice's
            ' customer otherwise.
            Dim FrmAgregarPago As Form = ClsPermisos.loadForm(New FrmPago(ClsVariablesSesion.Instancia, Cls.Factura.v_isPreFactura, Cls.Pago.importe, Cls.Pago, dtpFecha.Value, True, nudCuotas.Value, IIf(DirectCast(Cls.Prefactura.Cliente, entidad).id > 0, Cls.Prefactura.Cliente, Cls.Factura.Cliente)), False)

            ' MdiParent is cleared, so the form can be shown as a modal dialog.
            FrmAgregarPago.MdiParent = Nothing
            If FrmAgregarPago.ShowDialog = DialogResult.OK Then
                ' The dialog returns the finished payment in its Tag. It is linked back to the
                ' invoice before being added to the payment list.
                Dim pago_nv = DirectCast(FrmAgregarPago.Tag, pago)
                pago_nv.Factura = Cls.Factura
                Cls.Factura.lst_Pago.Add(pago_nv)
                bgsPagos.ResetBindings(False)
                'FIX DE VUELTO valor='NO'
                If CalcularDiferencia() <> Decimal.Zero And parametro.GetValor("ACEPTA MAS DE UNA FORMA DE PAGO", "NO", "Especifica si al momento de facturar al cliente se reciben mas de una forma de pago").ToUpper = "NO" Then
                    AgregarDiferencia()
                End If
                ' Interest for installment and card payments is reapplied after each added
                ' payment, so charges follow the current payment list.
                Cls.AplicarInteresesCtaCte()
                Cls.AplicarInteresesTarjeta()
            End If
        End If

    End Sub
    Private WithEvents FrmUbica As Form
    Private Sub btnUbicacion_Click(sender As Object, e As EventArgs) Handles btnUbicacion.Click
        ' The location window opens only when a deposit is selected, and it gets that deposit's
        ' number and the SIUT user name and password read from system parameters.
        If cbxDeposito.SelectedItem IsNot Nothing Then
            Dim usuario = parametro.GetValor("USUARIO_SIUT", "usuario_siut", "Nombre de usuario del Siut", ClsEnumerados.Acceso.Sistema, "SISTEMA")
            Dim pass = parametro.GetValor("CLAVE_SIUT", "CLAVE_SIUT_PLACEHOLDER", "Nombre de usuario del Siut", ClsEnumerados.Acceso.Sistema, "SISTEMA")
            FrmUbica = New FrmUbicacionVehiculo(DirectCast(cbxDeposito.SelectedItem, deposito).nro_deposito, usuario, pass)
            FrmUbica.TopMost = True
            ' The window stays on top, placed 100 pixels left of this form's right edge, and is
            ' shown without blocking this form.
            FrmUbica.Left = Me.Right - 100
            FrmUbica.Show()
            AddHandler FrmUbica.FormClosed, AddressOf FrmUbica_FormClosed
        End If
    End Sub
    Private Sub FrmUbica_FormClosed(sender As Object, e As FormClosedEventArgs) Handles FrmUbica.FormClosed
        ' A point returned in the closed window's Tag is stored as a new branch of the invoice's
        ' customer, but only when the customer has no branches yet. An existing branch list is
        ' left as it is.
        If FrmUbica.Tag IsNot Nothing Then
            Dim cliSuc As New cliente_sucursal
            cliSuc.punto = CType(FrmUbica.Tag, punto)
            If Cls.Factura.Cliente.lst_Cliente_sucursal.Count = 0 Then Cls.Factura.Cliente.lst_Cliente_sucursal.Add(cliSuc)
        End If
    End Sub
    Private Sub btnVerAgrupacion_Click(sender As Object, e As EventArgs) Handles btnVerAgrupacion.Click
        ' A click on the button toggles the grouping window: closing it if visible, or creating
        ' and showing it otherwise. Calls with any other sender skip the toggle and only refresh
        ' an open window.
        If sender Is btnVerAgrupacion AndAlso DlgVerAgrupacion IsNot Nothing AndAlso DlgVerAgrupacion.Visible Then
            DlgVerAgrupacion.Close()
            DlgVerAgrupacion = Nothing
        ElseIf (DlgVerAgrupacion Is Nothing OrElse Not DlgVerAgrupacion.Visible) And sender Is btnVerAgrupacion Then
            DlgVerAgrupacion = New DlgProductoStkDetalle(True, 0, False)
            DlgVerAgrupacion.Show()
        End If
        If DlgVerAgrupacion IsNot Nothing AndAlso DlgVerAgrupacion.Visible Then
            ' With exactly one selected row the window shows that row's stock units. Otherwise it
            ' is cleared.
            If dgvLineas.SelectedRows.Count = 1 Then
                Dim lst = ListaProductoStk()
                DlgVerAgrupacion.CargarListaProductoStk(lst, False)
            Else
                DlgVerAgrupacion.CargarListaProductoStk(Nothing, False)
            End If
        End If
    End Sub
    Private Sub btnBuscarStockActual_Click(sender As Object, e As EventArgs) Handles btnBuscarStockActual.Click
        If dgvLineas.CurrentRow Is Nothing Then Exit Sub
        ' The bound row item groups several invoice lines, and is accessed late-bound through
        ' DataBoundItem. With no lines, nothing is done.
        Dim lineas As List(Of factura_linea) = dgvLineas.CurrentRow.DataBoundItem.lstFacturaLinea
        If lineas Is Nothing OrElse lineas.Count = 0 Then Return

        Dim clsStk As New ClsProductoStkExt
        Dim lstIdsDep As New List(Of Integer)
        For Each lin In lineas
            ' A line that comes from a pre-invoice line takes the deposit of that line. Any other
            ' line takes the deposit of its stock unit. Duplicates are then removed, so each
            ' deposit is queried once.
            If lin.vNPPrefacturaLinea.id > 0 Then
                lstIdsDep.Add(lin.vNPPrefacturaLinea.deposito_id)
            Else
                lstIdsDep.Add(lin.Producto_stk.v_deposito_id)
            End If
        Next
        lstIdsDep = lstIdsDep.Distinct.ToList

        Dim lstAllStock As New List(Of producto_stk)
        For Each deposito_id In lstIdsDep
            lstAllStock.AddRange(clsStk.getStockActualProducto(dgvLineas.CurrentRow.DataBoundItem.producto_id, deposito_id))
        Next
        ' Units already used by one of the row's lines are dropped, so the dialog lists only the
        ' other units. The current units are passed separately as the default selection.
        lstAllStock.RemoveAll(Function(x) lineas.Exists(Function(y) y.producto_stk_id = x.id))
        If lstAllStock.Count > 0 Then
            Dim cantSolicitada = dgvLineas.CurrentRow.DataBoundItem.cant
            Dim DlgProductoStkDetalle As New DlgProductoStkDetalle(lstAllStock, cantSolicitada, False)
            Dim lstProdStkActual As List(Of producto_stk) = dgvLineas.CurrentRow.DataBoundItem.lstProductoStk
            DlgProductoStkDetalle.ProductosStkSeleccionarPorDefecto(lstProdStkActual)
            DlgProductoStkDetalle.MdiParent = Nothing
            If DlgProductoStkDetalle.ShowDialog() = DialogResult.OK Then
                Dim lstProdStk As List(Of producto_stk) = DlgProductoStkDetalle.Tag
                Dim cantidad_menor = 0
                Dim cantidad_q_sacar = 0
                ' Lines whose unit was not picked are removed, but only when their unit's deposit
                ' is one of the queried deposits.
                For Each l In lineas.Where(Function(x) Not lstProdStk.Exists(Function(p) p.id = x.producto_stk_id)).ToList
                    If lstIdsDep.Contains(l.Producto_stk.v_deposito_id) Then
                        Cls.Factura.lst_FacturaLinea.Remove(l)
                        cantidad_q_sacar += 1
                    End If
                Next
                ' Each picked unit that no invoice line uses yet gets a new line, cloned from the
                ' row's first line and pointed at that unit and the invoice.
                For Each prod_stk In lstProdStk.Where(Function(p) Not Cls.Factura.lst_FacturaLinea.Exists(Function(L) L.producto_stk_id = p.id)).ToList
                    Dim nuevoFacturaLinea = lineas.First.Clone
                    nuevoFacturaLinea.producto_stk_id = prod_stk.id
                    nuevoFacturaLinea.Producto_stk = prod_stk
                    nuevoFacturaLinea.Factura = Cls.Factura
                    Cls.Factura.lst_FacturaLinea.Add(nuevoFacturaLinea)
                Next
                ' The message count is removed lines minus picked units. For example, 3 removed
                ' and 1 picked reports 2 units.
                cantidad_menor = cantidad_q_sacar - lstProdStk.Count
                If cantidad_menor > 0 Then
                    MessageBox.Show("Se quitaron " & cantidad_menor & " unidades porque no indicó el stock.")
                End If
                ActualizarLineas(False)
            End If
        Else
            MessageBox.Show("No se encontró stock disponible en el depósito de origen.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' SeleccionarLinea runs first so the current row is settled, then the row's lines that have a
    ''' stock unit (id above 0) return their units.
    ''' </summary>
    Private Function ListaProductoStk() As List(Of producto_stk)
        SeleccionarLinea()
        Dim lineas As List(Of factura_linea) = dgvLineas.CurrentRow.DataBoundItem.lstFacturaLinea
        Dim lst = lineas.FindAll(Function(x) x.producto_stk_id > 0).Select(Function(x) x.Producto_stk).ToList
        Return lst
    End Function
    Private Sub FrmFacturaCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F3 reveals the search control.
        If e.KeyCode = Keys.F3 Then ucBuscador.Visible = True
    End Sub

    Private Sub btnModificarPrecio_Click(sender As Object, e As EventArgs) Handles btnModificarPrecio.Click
        If dgvLineas.SelectedRows.Count = 1 Then
            ' Only users authorized for MODIFICAR_PRECIO_FACTURA can change prices.
            If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR_PRECIO_FACTURA", True, "", "Creado dinamicamente, agregar descripcion") Then

                SeleccionarLinea()
                Dim frm As New FrmIngresar("Modificar precio de " & Cls.FacturaLinea.descripcion, "Importe", Cls.FacturaLinea.precio, "D", 0, True, True)
                ClsEstilo.AplicarEstilo(frm, ClsVariablesSesion.Instancia)
                If frm.ShowDialog = DialogResult.OK Then
                    ' The row's total quantity is the upper limit for the prompt. With a quantity
                    ' of 1 the prompt is skipped and the whole row gets the new price.
                    Dim cant_max = CType(dgvLineas.CurrentRow.Cells(colCantidad.Index).Value, Decimal)
                    Dim tipoNumerico = GetTipoNumericoFacturaLinea(Nothing)
                    Dim npProductoStk = New npProductoExistencia() With {
                        .producto_id = Cls.FacturaLinea.producto_id,
                        .deposito_id = Cls.FacturaLinea.deposito_id,
                         .cantidad = cant_max
                    }

                    Dim cant As New Decimal
                    If cant_max <> 1 Then
                        cant = ClsProductoExistencia.SolicitarCantidades(npProductoStk, tipoNumerico, True, cant_max, "Indique a qué cantidad aplicar el nuevo importe:")
                    Else
                        cant = cant_max
                    End If
                    ' A quantity of 0 leaves all prices untouched.
                    If cant <> 0 Then
                        Dim lstLineas = CType(dgvLineas.CurrentRow.Cells(colLstLineas.Index).Value, List(Of factura_linea))
                        ' Lines get the new price in order until the quantity runs out. A line
                        ' larger than what remains is split, and the clone keeps the rest at the
                        ' old price. With lines of 3 and 2 and a quantity of 4, the first line is
                        ' repriced, leaving 1. The second is split into 1 at the new price plus a
                        ' new clone of 1 at the old price.
                        While cant > 0 AndAlso lstLineas.Any
                            Dim linea = lstLineas.First
                            If linea.cantidad > cant Then
                                Dim linea_nv = linea.Clone
                                linea_nv.EstadoFila = "N"
                                linea_nv.cantidad = linea.cantidad - cant
                                linea.cantidad = cant
                                Cls.Factura.lst_FacturaLinea.Add(linea_nv)
                            End If
                            With linea
                                .precio = CDec(frm.Tag)
                                cant -= .cantidad
                                lstLineas.Remove(linea)
                            End With
                        End While
                        ActualizarLineas(False)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' An invoice without a customer (id 0 or less) flags the button and cancels validation, so
    ''' focus stays until a customer is set. The Nothing check lets callers run it directly without
    ''' event arguments.
    ''' </summary>
    Private Sub btnModificarCliente_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles btnModificarCliente.Validating
        erpError.SetError(sender, Nothing)
        Dim v_errorMsg = ""
        If Cls.Factura.Cliente.id > 0 Then
            erpError.SetError(btnModificarCliente, Nothing)
        Else
            v_errorMsg = "Debe indicar un cliente"
            erpError.SetError(btnModificarCliente, v_errorMsg)
            If e IsNot Nothing Then
                e.Cancel = True
            End If
        End If
    End Sub
End Class
