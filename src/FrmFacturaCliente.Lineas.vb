' Manages the line grid of the customer invoice form. It adds stock products by ID or through a
' search dialog, applies and removes promotions, edits descriptions, deletes lines, and enables
' the context-menu commands. The handlers share state held in Cls, mainly
' Cls.Factura.lst_FacturaLinea and the working line Cls.FacturaLinea. SeleccionarLinea sets that
' working line from the grid's current row before the edit and delete handlers act on it. After
' changing lines, the add and delete handlers call ActualizarLineas(True), while the promotion and
' description handlers pass False. Validating handlers enforce the header rules for invoice type,
' seller and date.
Imports modEntities
Imports modFunciones
Imports modEstilos

Partial Public Class FrmFacturaCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tries a direct lookup first, treating a nonempty numeric code above zero as a stock ID in
    ''' the selected deposit. If the code is not numeric, or nothing is found, it falls through to
    ''' the stock search dialog.
    ''' </summary>
    Private Sub btnBuscarProducto_Click(sender As Object, e As EventArgs) Handles btnBuscarProducto.Click
        erpError.SetError(btnBuscarProducto, Nothing) : Dim clsProdStoke As New modStock.ClsProductoStkExt
        Dim mDlg As Form
        Dim intVal As Integer
        If txtCodigoProducto.TextLength And IsNumeric(txtCodigoProducto.Text) Then
            Integer.TryParse(txtCodigoProducto.Text, intVal)
            If intVal > 0 Then
                clsProdStoke.BuscarProductoStk(intVal, New List(Of producto_stk), cbxDeposito.SelectedItem, False, Nothing)
                If clsProdStoke.Producto_Stk.id > 0 Then
                    ' A stock item can appear on only one invoice line, so a repeated ID is
                    ' reported on the button and nothing is added.
                    If Cls.Factura.lst_FacturaLinea.Exists(Function(x) x.producto_stk_id = clsProdStoke.Producto_Stk.id) Then
                        erpError.SetError(btnBuscarProducto, "El ID ya fue agregado a la factura.")
                    Else
                        ' The list is reset before the found item is added, so
                        ' AgregarProductoStkEnLinea works only on that single product.
                        Cls.lst_Producto_stk = Nothing : Cls.lst_Producto_stk.Add(clsProdStoke.Producto_Stk)
                        Call AgregarProductoStkEnLinea()
                    End If
                    Exit Sub
                End If
            End If
        End If
        ' For retail clients, a positive numeric code is passed to the dialog as a possible
        ' return. The wholesale call below always passes False in that position.
        Dim isPosibleDevolucion As Boolean
        Integer.TryParse(txtCodigoProducto.Text, intVal)
        isPosibleDevolucion = (IsNumeric(txtCodigoProducto.Text) AndAlso intVal > 0)
        If ClienteMayorista Then
            mDlg = modPermisos.ClsPermisos.loadMForm(New modStock.DlgProductoStkDeposito( _
                                                                    clsProdStoke.ProductosStk_Buscados, True, txtCodigoProducto.Text.ToString, True, Cls.Factura.lst_Productos_stk, _
                                                                    cbxDeposito.SelectedItem, False, True, False, True, False, 1, Nothing, False, False, Nothing, 0, False, False, Nothing, True, Nothing))
        Else
            mDlg = modPermisos.ClsPermisos.loadMForm(New modStock.DlgProductoStkDeposito(clsProdStoke.ProductosStk_Buscados, _
                            True, txtCodigoProducto.Text.ToString, True, Cls.Factura.lst_Productos_stk, _
                            cbxDeposito.SelectedItem, False, True, False, True, False, 1, Nothing, isPosibleDevolucion, False, Nothing, 0, False, False, Nothing, True, Nothing))
        End If
        mDlg.MdiParent = Nothing
        ' The dialog returns its selected stock items through Tag.
        If mDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Cls.lst_Producto_stk = mDlg.Tag
            Dim lstProductosYaCargados As New List(Of producto_stk)
            ' The query is copied with ToList before looping because the loop removes items from
            ' the same list it filters. The removed items are the ones already on the invoice.
            For Each prodStk As producto_stk In (From s As producto_stk In Cls.lst_Producto_stk Where Cls.Factura.lst_FacturaLinea.Exists(Function(l) l.producto_stk_id = s.id)).ToList
                lstProductosYaCargados.Add(prodStk)
                Cls.lst_Producto_stk.Remove(prodStk)
            Next
            If lstProductosYaCargados.Count > 0 Then
                ' For example, if stock IDs 12 and 40 were already loaded, the message reads "El
                ' ID 12, 40 ya fue agregado a la factura.". Any remaining items are still added
                ' below.
                erpError.SetError(btnBuscarProducto, String.Format("El ID {0} ya fue agregado a la factura.", String.Join(", ", (From x In lstProductosYaCargados Select x.id))))
            End If
            If Cls.lst_Producto_stk.Count > 0 Then
                Call AgregarProductoStkEnLinea()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds one new line per item in Cls.lst_Producto_stk and appends it to the invoice. Each
    ''' line starts with quantity 1 and takes its price and IVA from the product's calculation list.
    ''' </summary>
    Private Sub AgregarProductoStkEnLinea()
        If Cls.lst_Producto_stk.Count > 0 Then
            For Each prod_stk As producto_stk In Cls.lst_Producto_stk
                ' Cls.FacturaLinea is cleared at the start of each pass, and the With block below
                ' fills and appends the current working line.
                Cls.FacturaLinea = Nothing
                With Cls.FacturaLinea
                    .Factura = Cls.Factura : .EstadoFila = "N"c : .descripcion = prod_stk.descripcion
                    ' For type "X" the price is calculated for the client on Cls.Prefactura
                    ' instead of the invoice's own client.
                    If Not Cls.Factura.tipo.Equals("X") Then
                        .precio = prod_stk.Producto.ObtenerPrecioVtaCliente(prod_stk.Producto.lstProductoCalculo, Cls.Factura.Cliente)
                    Else
                        .precio = prod_stk.Producto.ObtenerPrecioVtaCliente(prod_stk.Producto.lstProductoCalculo, Cls.Prefactura.Cliente)
                    End If
                    .cod_bar = prod_stk.v_CodigoBarra : .moneda_id = 1 : .iva = prod_stk.Producto.ObtenerIVA(prod_stk.Producto.lstProductoCalculo, True, 0, DateTime.MinValue, 0, 0) : .cantidad = 1
                    .Producto = prod_stk.Producto : .producto_id = prod_stk.producto_id
                    ' Only items with stock are tied to their stock record and the chosen deposit.
                    ' Items without stock leave producto_stk_id unset and ask for a quantity, so
                    ' later they are handled as plain product lines, for example by the quantity
                    ' branch of btnEliminarLinea.
                    If prod_stk.cantidad > 0 Then
                        .Producto_stk = prod_stk : .producto_stk_id = prod_stk.id
                        .v_deposito_id = cbxDeposito.SelectedValue
                        .deposito_id = cbxDeposito.SelectedValue
                    Else
                        Dim DlgIngresarCantidad As New FrmIngresar("Ingrese la cantidad de productos sin stock", "Cantidad", 1, "I"c, 0, True, True)
                        ClsEstilo.AplicarEstilo(DlgIngresarCantidad, modEntities.ClsVariablesSesion.Instancia)
                        If DlgIngresarCantidad.ShowDialog = Windows.Forms.DialogResult.OK AndAlso CInt(DlgIngresarCantidad.Tag) <> 0 Then
                            .cantidad = CInt(DlgIngresarCantidad.Tag)
                        Else
                            ' Cancelling, or entering 0, stops the loop. Products after
                            ' this one are not added, and ActualizarLineas is still called for lines
                            ' already appended.
                            Exit For
                        End If
                    End If
                    .vTipoIvaAdic = prod_stk.Producto.vTipoIvaAdic
                    If Cls.Factura.conciliado Then
                        .iva = prod_stk.Producto.ObtenerIVA(prod_stk.Producto.lstProductoCalculo, True, 0, DateTime.MinValue, 0, 0)
                    End If
                    Cls.Factura.lst_FacturaLinea.Add(Cls.FacturaLinea)
                End With
            Next
            Call ActualizarLineas(True)
        End If
    End Sub
    ''' <summary>
    ''' Shows the amount in the payment method's currency when that currency's id is not 1. The
    ''' conversion applies CotizarDePeso to txtMonto and rounds to 2 decimals.
    ''' </summary>
    Private Sub MostrarMontoMoneda()
        Dim vForma_pago As New forma_pago
        vForma_pago = cbxFormaPago.SelectedItem
        If Not vForma_pago Is Nothing AndAlso Not vForma_pago.moneda_id = 1 Then
            txtMontoMoneda.Text = Math.Round(vForma_pago.Moneda.CotizarDePeso(txtMonto.Text), 2)
            txtMontoMoneda.Visible = True
            lblImporteMoneda.Visible = True
            lblImporteMoneda.Text = vForma_pago.Moneda.simbolo
        Else
            txtMontoMoneda.Visible = False
            lblImporteMoneda.Visible = False
        End If
    End Sub
    Private Sub txtCodigoProducto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigoProducto.KeyPress

        ' Enter with a code in the box runs the product search. Enter on an empty box instead
        ' fills the payment amount and moves focus to the payment method.
        If e.KeyChar = Chr(13) And txtCodigoProducto.TextLength Then
            Call btnBuscarProducto_Click(sender, e)
        ElseIf e.KeyChar = Chr(13) Then
            ' The installment amount is the total split evenly and rounded. For example, a total
            ' of 1000 over 3 installments gives 333.33.
            txtMonto.Text = Math.Round(Total / nudCuotas.Value, 2)
            Call MostrarMontoMoneda()

            Call CalcularPrecioFinal()
            cbxFormaPago.Focus()
        End If

    End Sub
    Private Sub btnPromociones_Click(sender As Object, e As EventArgs) Handles btnPromociones.Click
        Call BuscarPromo()
    End Sub
    ''' <summary>
    ''' Acts as a toggle on the current row: it removes the row's promotion if it has one, otherwise
    ''' opens the product promotion search.
    ''' </summary>
    Private Sub btnPromoProducto_Click(sender As Object, e As EventArgs) Handles btnPromoProducto.Click
        If dgvLineas.CurrentRow.DataBoundItem.promocion_linea_id > 0 Then
            Call QuitarPromo()
        Else
            Call BuscarPromo(True)
        End If
    End Sub
    ''' <summary>
    ''' Works on the line already in Cls.FacturaLinea, so that line must be set before this runs.
    ''' The promotion is dropped from the selected list and its discount is reset to 0.
    ''' </summary>
    Private Sub QuitarPromo()
        Dim Linea As factura_linea = Cls.FacturaLinea
        Cls.lst_PromocionesSeleccionada.Remove(Linea.Promocion_linea)
        Linea.bonificacion = 0
        Linea.promocion_linea_id = 0
        Linea.Promocion_linea = Nothing
        Linea = Nothing
        Call ActualizarLineas(False)
    End Sub

    ''' <summary>
    ''' With prod set, the dialog is filtered by the current row's product and price. Otherwise it
    ''' is filtered by the client and the sum Total + TotalPromo, taking the client from
    ''' Cls.Prefactura when the type is "X".
    ''' </summary>
    Private Sub BuscarPromo(Optional prod As Boolean = False)
        Dim sForm As Form
        If prod Then
            sForm = modPermisos.ClsPermisos.loadForm(New DlgPromocion(dgvLineas.CurrentRow.DataBoundItem.producto_id, dgvLineas.CurrentRow.DataBoundItem.precio), False)
        Else
            If Not cbxTipo.Text = "X" Then
                sForm = modPermisos.ClsPermisos.loadForm(New DlgPromocion(CType(Cls.Factura.Cliente, entidad), (Total + TotalPromo)), False)
            Else
                sForm = modPermisos.ClsPermisos.loadForm(New DlgPromocion(CType(Cls.Prefactura.Cliente, entidad), (Total + TotalPromo)), False)
            End If
        End If
        sForm.MdiParent = Nothing
        If sForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Cls.PromocionLinea = New promocion_linea
            Cls.PromocionLinea = sForm.Tag
            Cls.lst_PromocionesSeleccionada.Add(Cls.PromocionLinea)
            ' For a product promotion, the working line becomes the invoice line with the current
            ' row's stock ID. Otherwise the cleared working line is filled as a new promotion line
            ' and appended below.
            Cls.FacturaLinea = Nothing
            If prod Then
                Cls.FacturaLinea = Cls.Factura.lst_FacturaLinea.Find(Function(x) x.producto_stk_id = dgvLineas.CurrentRow.DataBoundItem.producto_stk_id) : End If
            With Cls.FacturaLinea
                .Factura = Cls.Factura : .promocion_linea_id = Cls.PromocionLinea.id : .Promocion_linea = Cls.PromocionLinea
                If .producto_stk_id > 0 Then
                    If Cls.PromocionLinea.tipo = "PORCENTAJE" Then
                        ' The percentage applies to the line's price times its quantity. For
                        ' example, price 200, quantity 3 and 10% give a discount of 60.00. An
                        ' "IMPORTE" promotion takes the fixed amount as it is, and any other tipo
                        ' leaves the discount unchanged.
                        .bonificacion = Math.Round((((.precio * .cantidad) * Cls.PromocionLinea.descuento) / 100), 2)
                    ElseIf Cls.PromocionLinea.tipo = "IMPORTE" Then
                        .bonificacion = Cls.PromocionLinea.descuento
                    End If
                Else
                    .EstadoFila = "N"c : .moneda_id = 1 : .cantidad = 1 : .descripcion = Cls.PromocionLinea.descripcion
                    If Cls.PromocionLinea.tipo = "PORCENTAJE" Then
                        ' A general promotion line is based on the invoice total before the
                        ' general discount. For example, 1500 at 5% gives 75.00.
                        .bonificacion = Math.Round(((Cls.Factura.v_TotSinBonifGral * Cls.PromocionLinea.descuento) / 100), 2)
                    ElseIf Cls.PromocionLinea.tipo = "IMPORTE" Then
                        .bonificacion = Cls.PromocionLinea.descuento
                    End If
                    Cls.Factura.lst_FacturaLinea.Add(Cls.FacturaLinea)
                End If
            End With
            Call ActualizarLineas(False)
        Else
            Cls.PromocionLinea = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Finds the invoice line behind the current grid row, checking keys in order: producto_id,
    ''' stock ID, order, service, then promotion. Because Find returns the first match, two lines
    ''' sharing a producto_id resolve to the earlier one.
    ''' </summary>
    Private Sub SeleccionarLinea()
        Dim rowDBI = dgvLineas.CurrentRow.DataBoundItem
        If rowDBI.producto_id > 0 Then
            Cls.FacturaLinea = Cls.Factura.lst_FacturaLinea.Find(Function(x) x.producto_id = rowDBI.producto_id)
        ElseIf rowDBI.producto_stk_id > 0 Then
            Cls.FacturaLinea = Cls.Factura.lst_FacturaLinea.Find(Function(x) x.producto_stk_id = rowDBI.producto_stk_id)
        ElseIf rowDBI.orden_id > 0 Then
            Cls.FacturaLinea = Cls.Factura.lst_FacturaLinea.Find(Function(x) x.orden_id = rowDBI.orden_id)
        ElseIf rowDBI.servicio_id > 0 Then
            Cls.FacturaLinea = Cls.Factura.lst_FacturaLinea.Find(Function(x) x.servicio_id = rowDBI.servicio_id)
        ElseIf rowDBI.promocion_linea_id > 0 Then
            Cls.FacturaLinea = Cls.Factura.lst_FacturaLinea.Find(Function(x) x.promocion_linea_id = rowDBI.promocion_linea_id)
            ' Selecting a promotion line also removes its promotion from the selected list, even
            ' before any deletion happens.
            Cls.lst_PromocionesSeleccionada.Remove(Cls.FacturaLinea.Promocion_linea)
        End If
    End Sub
    Private Sub btnEliminarLinea_Click(sender As Object, e As EventArgs) Handles btnEliminarLinea.Click
        If dgvLineas.SelectedRows.Count = 1 Then
            SeleccionarLinea()
            ' Stock lines are removed outright. Plain product lines only have their quantity
            ' changed. Every other line, such as a service, is removed from the invoice.
            If Cls.FacturaLinea.producto_stk_id > 0 Then
                'Tiene un Producto Stock
                Dim lstProductosStk As List(Of producto_stk) = dgvLineas.CurrentRow.DataBoundItem.lstProductoStk
                ' A grouped row holding several stock items lets the user pick which ones to
                ' remove. Cancelling leaves the list empty, so nothing is removed, while a single
                ' item is removed without asking.
                If lstProductosStk.Count > 1 Then
                    'Mostrar dialogo de seleccion
                    Dim mDlg As Form = modPermisos.ClsPermisos.loadForm(New modStock.DlgProductoStkDetalle(lstProductosStk, False), True)
                    mDlg.MdiParent = Nothing
                    If mDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        lstProductosStk = mDlg.Tag
                    Else
                        lstProductosStk = New List(Of modEntities.producto_stk)
                    End If
                End If
                For Each p As producto_stk In lstProductosStk
                    Cls.Factura.lst_FacturaLinea.RemoveAll(Function(x) x.producto_stk_id = p.id)
                Next
            ElseIf Cls.FacturaLinea.producto_id > 0 Then
                'Tiene un Producto
                Dim cantidad As Integer = 1
                If Cls.FacturaLinea.cantidad > 0 Then
                    cantidad = Convert.ToInt32(Cls.FacturaLinea.cantidad)
                End If
                Dim DlgIngresarCantidad As New FrmIngresar("Indique la cantidad para la línea.", "Cantidad", cantidad, "I"c, 0, True, True)
                ClsEstilo.AplicarEstilo(DlgIngresarCantidad, modEntities.ClsVariablesSesion.Instancia)
                If DlgIngresarCantidad.ShowDialog = DialogResult.OK Then
                    ' The discount and the financed amount are scaled to the new quantity. For
                    ' example, a financed amount of 300 over quantity 3 becomes 200 at quantity 2.
                    ' This is done before cantidad is overwritten, because the old quantity is the
                    ' divisor.
                    Cls.FacturaLinea.bonificacion = Cls.FacturaLinea.vBonificacionUnitaria * DlgIngresarCantidad.Tag
                    Dim monto_fin As Decimal = (Cls.FacturaLinea.vAdicImporteFinanciado / Cls.FacturaLinea.cantidad) * DlgIngresarCantidad.Tag
                    Cls.FacturaLinea.setAdicional(factura_linea.vNombreAdicImporteFinanciado, monto_fin)
                    Cls.FacturaLinea.cantidad = DlgIngresarCantidad.Tag
                End If
            Else
                'Es un servicio u otro
                Cls.Factura.lst_FacturaLinea.Remove(Cls.FacturaLinea)
            End If
            ' When the deleted line is a refinancing service, the journal entry pending for this
            ' invoice is also dropped from ClsCob's list.
            If Cls.FacturaLinea.servicio_id > 0 AndAlso Cls.FacturaLinea.Servicio.tipo = "REFINANCIACION" Then
                Dim libroDiario As New libro_diario
                libroDiario = ClsCob.lst_LibroDiarioBlack.Find(Function(x) x.factura_origen_sub_id = Cls.Factura.id)
                If Not libroDiario Is Nothing Then
                    ClsCob.lst_LibroDiarioBlack.Remove(libroDiario)
                End If
            End If
            Call ActualizarLineas(True)
        End If
    End Sub
    ''' <summary>
    ''' Deletes one selected row or each selected row in turn, then refreshes the lines once at the
    ''' end.
    ''' </summary>
    Private Sub EliminarTodaLaLineaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnEliminarTodaLinea.Click
        If dgvLineas.SelectedRows.Count = 1 Then
            EliminarLinea(dgvLineas.CurrentRow)
        ElseIf dgvLineas.SelectedRows.Count > 1 Then
            For Each itemSeleccionado In dgvLineas.SelectedRows
                EliminarLinea(itemSeleccionado)
            Next
        End If
        Call ActualizarLineas(True)
    End Sub
    Private Sub EliminarLinea(ByVal Fila As DataGridViewRow)
        ' The row is made current first because SeleccionarLinea reads dgvLineas.CurrentRow.
        dgvLineas.CurrentCell = dgvLineas.Rows(Fila.Index).Cells(0)
        dgvLineas.Rows(Fila.Index).Selected = True ' Seleccionar (a veces sucede que el control pierde el foco, el viejo seleccionar, no arregla nada
        Call SeleccionarLinea() 'obtener el id de la linea para eliminar
        ' Removes the selected line itself. For a stock line, it also removes every line whose
        ' stock item belongs to the same product, so all units of that product disappear together.
        Cls.Factura.lst_FacturaLinea.RemoveAll(Function(x) x Is Cls.FacturaLinea OrElse (Cls.FacturaLinea.producto_stk_id > 0 AndAlso x.Producto_stk.producto_id = Cls.FacturaLinea.Producto_stk.producto_id))
        If Cls.FacturaLinea.servicio_id > 0 AndAlso Cls.FacturaLinea.Servicio.tipo = "REFINANCIACION" Then
            Dim libroDiario As New libro_diario
            libroDiario = ClsCob.lst_LibroDiarioBlack.Find(Function(x) x.factura_origen_sub_id = Cls.Factura.id)
            If Not libroDiario Is Nothing Then
                ClsCob.lst_LibroDiarioBlack.Remove(libroDiario)
            End If
        End If
    End Sub
    Private Sub btnAgregarDesc_Click(sender As Object, e As EventArgs) Handles btnAgregarDesc.Click
        If dgvLineas.SelectedRows.Count = 1 Then
            Call SeleccionarLinea()
            ' The dialog opens with the current description, and its Tag returns the edited text.
            Dim dlgIngresar As Form = modPermisos.ClsPermisos.loadForm(New FrmIngresar("Ingrese la nueva descripción:", "Descripción", Cls.FacturaLinea.descripcion, "S"c, 0, True, True), True)
            If dlgIngresar.ShowDialog = Windows.Forms.DialogResult.OK Then
                Cls.FacturaLinea.descripcion = dlgIngresar.Tag
                Call ActualizarLineas(False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets each menu item's enabled state and text from the invoice type and the selection before
    ''' the menu appears.
    ''' </summary>
    Private Sub cmsLinea_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsLinea.Opening
        btnBuscarStockActual.Text = "Buscar Stock Actual"
        btnAgregarDesc.Enabled = False
        btnModificarPrecio.Enabled = False
        ' The rounding service ID comes from the SERVICIO_REDONDEO parameter. The rounding command
        ' is offered only while no line uses that service, which allows at most one rounding line.
        Dim v_IdProdServicio As Integer = parametro.GetValor("SERVICIO_REDONDEO", "9", "Servicio ajuste por redondeo")
        Dim existeLineaAjusteRedondeo As Boolean = Cls.Factura.lst_FacturaLinea.Where(Function(x) x.servicio_id = v_IdProdServicio).Count > 0
        If existeLineaAjusteRedondeo Then
            'Ya existe una linea de ajuste, no se puede agregar
            btnAgregarRedondeo.Enabled = False
        Else
            btnAgregarRedondeo.Enabled = True
        End If
        ' On credit notes, lines can be deleted but their descriptions cannot be edited. Price
        ' editing there depends on the "MODIFICAR PRECIO NC" permission for the session user.
        If Not Cls.Factura.tipo_factura = "NOTA DE CREDITO" Then
            If dgvLineas.SelectedRows.Count = 1 Then
                btnAgregarDesc.Enabled = True
                btnModificarPrecio.Enabled = True
                btnEliminarLinea.Enabled = True
                If dgvLineas.CurrentRow.DataBoundItem.producto_id > 0 Then
                    btnPromoProducto.Enabled = True
                    If dgvLineas.CurrentRow.DataBoundItem.promocion_linea_id > 0 Then
                        btnPromoProducto.Text = "Quitar Promoción"
                    Else
                        btnPromoProducto.Text = "Agregar Promoción"
                    End If
                Else
                    btnPromoProducto.Enabled = False
                    If dgvLineas.CurrentRow.DataBoundItem.promocion_linea_id > 0 And dgvLineas.CurrentRow.DataBoundItem.descripcion.toupper = "PROMOCION ESPECIAL" Then
                    End If
                End If
            Else
                btnAgregarDesc.Enabled = False
                btnModificarPrecio.Enabled = False
                btnEliminarLinea.Enabled = False
                btnPromoProducto.Enabled = False
            End If
        Else
            btnEliminarLinea.Enabled = True
            btnAgregarDesc.Enabled = False
            btnModificarPrecio.Enabled = modPermisos.ClsPermisos.EstaAutorizadoPara(modEntities.ClsVariablesSesion.Instancia.Usuario, "MODIFICAR PRECIO NC", False, "", "Creado dinamicamente, agregar descripcion")
            btnPromoProducto.Enabled = False
        End If
        ' The combo detail command needs a row whose product is a combo. The stock command changes
        ' its text when any line grouped in the row links to a prefactura line with an id.
        If Not dgvLineas.CurrentRow Is Nothing AndAlso Not dgvLineas.CurrentRow.DataBoundItem Is Nothing Then
            btnDetalleCombo.Enabled = CType(dgvLineas.CurrentRow.DataBoundItem.Producto, producto) IsNot Nothing AndAlso CType(dgvLineas.CurrentRow.DataBoundItem.Producto, producto).v_EsCombo

            Dim lst_factura_linea As List(Of factura_linea) = dgvLineas.CurrentRow.DataBoundItem.lstFacturaLinea
            If lst_factura_linea.Exists(Function(x) x.vNPPrefacturaLinea.id > 0) Then
                btnBuscarStockActual.Text = "Agregar Stock Actual"
            End If
        Else
            btnDetalleCombo.Enabled = False
        End If
        btnVerAgrupacion.Enabled = (dgvLineas.SelectedRows.Count = 1)
    End Sub
    ''' <summary>
    ''' Type "A" requires the client's CUIT to pass CuitValido. Setting e.Cancel keeps focus on the
    ''' combo until the rule is met.
    ''' </summary>
    Private Sub cbxTipo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxTipo.Validating
        If cbxTipo.Text = "A" Then
            If Not FuncUtiles.CuitValido(CType(Cls.Factura.Cliente, entidad).cuil) Then
                erpError.SetError(cbxTipo, "El cliente tiene un CUIT no valido") : e.Cancel = True
            Else
                erpError.SetError(cbxTipo, Nothing)
            End If
        Else
            erpError.SetError(cbxTipo, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' A seller must be selected. Leaving the combo empty cancels validation and returns focus to
    ''' it.
    ''' </summary>
    Private Sub cbxVendedor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxVendedor.Validating
        If cbxVendedor.SelectedItem Is Nothing Then
            erpError.SetError(cbxVendedor, "Seleccione un vendedor.")
            cbxVendedor.Focus() : e.Cancel = True
        Else
            erpError.SetError(cbxVendedor, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Only the date parts are compared, so any time later today is still accepted while tomorrow
    ''' is not.
    ''' </summary>
    Private Sub dtpFecha_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dtpFecha.Validating
        If dtpFecha.Value.Date > modEntities.ClsMain.FechaHoy.Date Then
            erpError.SetError(dtpFecha, "La fecha del comprobante no puede ser superior a hoy") : e.Cancel = True
        Else
            erpError.SetError(dtpFecha, Nothing)
        End If
    End Sub

End Class
