' Turns repair orders and prefacturas (pre-sale documents) into sales invoices, and persists
' invoices, prefacturas, credit notes, delivery orders, refinancing receipts and follow-up tasks,
' all through the inherited Factura and Prefactura objects that every method reads and often
' replaces. A usual sale fills Factura with CargarFactura or CargarPrefacturaEnFactura.
' PersistirFacturaVenta then issues refinancing credit notes when needed, calls
' FacturaConMovimiento to insert the process, invoice, lines, stock movements and payments, posts
' accounting once per currency and can call GenerarOrdenEntrega. PersistirPrefactura closes a
' prefactura or saves it, reserving its stock units in the reserved deposit, and LoguearPrefactura
' records what an edit changed. Apart from renumbering for printing, the writing methods never
' commit, so the caller owns the transaction around them; PersistirNotaCredito also leaves Factura
' pointing at the note it created.
Imports modComunicacion
Imports modEntities
Imports modFunciones
Imports modReportes
Imports modVentas
Imports MySql.Data.MySqlClient
''' <summary>
''' Sales invoice workflow built on modVentas.ClsFacturaVta. Writes go through the inherited getConn
''' and gettrn. ImprimirFacturasActualizarPtoVenta is the only method here that begins, commits or
''' rolls back a transaction itself.
''' </summary>
Public Class ClsFacturaVta
    Inherits modVentas.ClsFacturaVta
    ''' <summary>
    ''' Tasks created here link to ClsCom's current communication line. crearComunicacionPreFactura is
    ''' what persists one on this instance.
    ''' </summary>
    Private ClsCom As New modComunicacion.ClsComunicacion(modEntities.ClsVariablesSesion.Instancia)
    ''' <summary>
    ''' Backing field for Orden; it stays Nothing until the getter or the setter touches it.
    ''' </summary>
    Private _orden As modEntities.orden
    ''' <summary>
    ''' The getter creates an empty orden on first read, so CargarFactura never sees Nothing here
    ''' even when no order was assigned.
    ''' </summary>
    Property Orden() As modEntities.orden
        Get
            If _orden Is Nothing Then
                _orden = New orden
            End If
            Return _orden
        End Get
        Set(ByVal value As modEntities.orden)
            _orden = value
        End Set
    End Property

    ''' <summary>
    ''' Products that could not be loaded; MensajeStockDeposito groups this list by product id to
    ''' build its warning.
    ''' </summary>
    Private _lst_ProductosQueNoSeCargaron As New List(Of modEntities.producto)
    ''' <summary>
    ''' As with the other list properties, the getter rebuilds an empty list if the field was set to
    ''' Nothing, so readers can iterate without a null check.
    ''' </summary>
    Property lst_ProductosQueNoSeCargaron() As List(Of modEntities.producto)
        Get
            If Me._lst_ProductosQueNoSeCargaron Is Nothing Then
                Me._lst_ProductosQueNoSeCargaron = New List(Of modEntities.producto)
            End If
            Return Me._lst_ProductosQueNoSeCargaron
        End Get
        Set(ByVal value As List(Of modEntities.producto))
            Me._lst_ProductosQueNoSeCargaron = value
        End Set
    End Property
    ''' <summary>
    ''' Stock units that were no longer in stock; MensajeProductosNoEnStock groups them by product
    ''' id and lists their unit ids.
    ''' </summary>
    Private _lst_ProductosStkQueNoSeCargaron As New List(Of modEntities.producto_stk)
    Property lst_ProductosStkQueNoSeCargaron() As List(Of modEntities.producto_stk)
        Get
            If Me._lst_ProductosStkQueNoSeCargaron Is Nothing Then
                Me._lst_ProductosStkQueNoSeCargaron = New List(Of modEntities.producto_stk)
            End If
            Return Me._lst_ProductosStkQueNoSeCargaron
        End Get
        Set(ByVal value As List(Of modEntities.producto_stk))
            Me._lst_ProductosStkQueNoSeCargaron = value
        End Set
    End Property
    ''' <summary>
    ''' Invoices chosen for printing; CargarFacturasAImprimir sets the property to Nothing first and
    ''' then assigns the filtered result.
    ''' </summary>
    Private _lst_Factura As New List(Of modEntities.factura)
    Property lst_Factura() As List(Of modEntities.factura)
        Get
            ' Because of this check, the Nothing assigned at the start of CargarFacturasAImprimir
            ' turns into a fresh empty list on the next read.
            If Me._lst_Factura Is Nothing Then
                Me._lst_Factura = New List(Of modEntities.factura)
            End If
            Return Me._lst_Factura
        End Get
        Set(ByVal value As List(Of modEntities.factura))
            Me._lst_Factura = value
        End Set
    End Property

    ''' <summary>
    ''' Fills Factura as a sale to the order's client in the session's branch, reusing the
    ''' communication of the order's first line and recording the order number in its observations;
    ''' only a saved order adds the invoice line and, when it has a receipt, a current-account
    ''' payment. Orden.Cliente and at least one order line must exist, because First throws
    ''' InvalidOperationException on an empty list.
    ''' </summary>
    Public Sub CargarFactura(ByVal concil As Boolean)
        With Factura
            ' "N" marks the invoice row as new for the persisting code that runs later.
            .EstadoFila = "N"
            .tipo_factura = "VENTA"
            .Entidad = Orden.Cliente.Entidad
            .entidad_id = Orden.Cliente.Entidad.id
            .conciliado = concil
            .Sucursal = ClsVariablesSesion.Instancia.Sucursal
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            ' The invoice's communication line shares the communication object of the order's
            ' first line instead of creating its own.
            .Comunicacion_linea.Comunicacion = Orden.lst_OrdenLinea.First.Comunicacion_Linea.Comunicacion
            .Comunicacion_linea.Comunicacion.id = .Comunicacion_linea.Comunicacion.id
            ' "U" marks that shared communication for update rather than insert when it is saved.
            .Comunicacion_linea.Comunicacion.EstadoFila = "U"
            .Comunicacion_linea.observaciones = Orden.nro_orden

            ' An unsaved order (id not above zero) leaves Factura with no line and no payment.
            If Orden.id > 0 Then
                ' One line bills the whole repair: quantity 1, currency id 1, no discount, priced
                ' at the order total and tied to the order through orden_id, which
                ' FacturaConMovimiento later uses to flag the order as invoiced.
                Dim FaL As New factura_linea
                With FaL
                    .moneda_id = 1
                    .cantidad = 1
                    .descripcion = "COMPOSTURA NRO: " & Orden.nro_orden & " PARA " & Orden.v_Productos
                    .precio = Orden.v_precioTotal
                    .orden_id = Orden.id
                    .bonificacion = 0
                End With
                Factura.lst_FacturaLinea.Add(FaL)
                ' When the order already has a receipt, a single current-account instalment for
                ' the receipt total falls due today.
                If Orden.recibo_id > 0 Then
                    Dim Pg As New pago
                    With Pg
                        ' The payment form is looked up by tipo "CTA CTE"; if no form has that
                        ' tipo, Find returns Nothing and reading id throws.
                        .forma_pago_id = modEntities.ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "CTA CTE").id
                        .importe = Orden.Recibo.v_total
                        .PagoCtaCte.cuotas = 1
                        .PagoCtaCte.vencimiento = ClsMain.FechaHoy
                    End With
                    Factura.lst_Pago.Add(Pg)
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Binds the grid to an anonymous grouped view of Factura's lines instead of to the lines
    ''' themselves; grid code reaches the real lines again through the lstFacturaLinea and
    ''' lstProductoStk members of each row.
    ''' </summary>
    Public Sub ActualizarGrilla(ByVal dgv As DataGridView, Optional ByVal agruparPorDeposito As Boolean = True)
        ' An empty line list clears the grid by setting DataSource to Nothing.
        If Factura.lst_FacturaLinea.Count > 0 Then
            ' Lines marked "D" are hidden. Lines group when product, order, service, description,
            ' price, discount, promotion and deposit key all match; the product key prefers the
            ' stock unit's product. With agruparPorDeposito False the deposit key is the constant
            ' False: two units of one product at one price in deposits 3 and 4 give two rows of
            ' cant 1, or one row of cant 2. Quantities, discounts and subtotals are summed, other
            ' columns come from the first line, and vProductoStkIDs joins unit ids as "12, 15".
            dgv.DataSource = (From l In Factura.lst_FacturaLinea Where l.EstadoFila <> "D"
                              Group By producto_id = If(l.Producto_stk.producto_id > 0, l.Producto_stk.producto_id, l.producto_id), l.orden_id, l.servicio_id, l.descripcion, l.precio, l.bonificacion, l.promocion_linea_id, l.Promocion_linea.descuento, depositoAgrupa = If(agruparPorDeposito, l.deposito_id, agruparPorDeposito) Into Group
                              Select cant = Group.Sum(Function(x) x.cantidad), Group.First.descripcion, Group.First.precio, bonificacion = Group.Sum(Function(x) x.bonificacion), v_Subtotal = Group.Sum(Function(x) x.v_Subtotal), Group.First.suntuario, Group.First.vImporteIva, Group.First.producto_id, Group.First.producto_stk_id, Group.First.orden_id, Group.First.servicio_id, Group.First.promocion_linea_id, Group.First.cod_bar, Group.First.v_CodigoBarra, Group.First.v_LibroDiario, Group.First.Producto, deposito = Group.First.v_v_Deposito.nombre, depositoOriginal = Group.First.v_depositoFacuraLinea, Group.First.v_EsCombo, Group.First.id, Group.First.Servicio, Group.First.Producto_stk.v_deposito_id, lstFacturaLinea = Group.ToList, lstProductoStk = Group.ToList.FindAll(Function(x) x.producto_stk_id > 0).Select(Function(x) x.Producto_stk).ToList, vProductoStkIDs = String.Join(", ", Group.ToList.FindAll(Function(x) x.producto_stk_id > 0).Select(Function(x) x.producto_stk_id))).ToList
        Else
            dgv.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Copies Prefactura into Factura: header from the prefactura's client and user, branch from
    ''' the session, each line with its pre-delivery lines, and each payment with its card, cheque
    ''' or current-account detail. Lines tied to an order are kept only while that order's ledger
    ''' instalment still has a positive balance.
    ''' </summary>
    Public Sub CargarPrefacturaEnFactura()

        With Factura

            .tipo_factura = "VENTA"
            .Cliente = Prefactura.Cliente
            .Entidad = Prefactura.Cliente.Entidad
            .entidad_id = Prefactura.Cliente.id
            .Usuario = Prefactura.Usuario
            .usuario_id = Prefactura.usuario_id

            .Sucursal = ClsVariablesSesion.Instancia.Sucursal
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            .observacion = Prefactura.observaciones

            ' Each new invoice line keeps the prefactura line it came from in vNPPrefacturaLinea;
            ' FacturaConMovimiento carries that reference onto the copy it persists.
            For Each prefL As prefactura_linea In Prefactura.lst_PrefacturaLinea
                Dim FaL As New factura_linea
                With FaL
                    .vNPPrefacturaLinea = prefL
                    .producto_id = prefL.Producto_stk.producto_id
                    .promocion_linea_id = prefL.promocion_linea_id
                    .precio = prefL.precio
                    .cantidad = prefL.cantidad
                    .descripcion = prefL.descripcion
                    .bonificacion = prefL.bonificacion
                    .cod_bar = prefL.cod_bar
                    .moneda_id = 1
                    .iva = prefL.iva
                    .producto_stk_id = prefL.producto_stk_id
                    ' The deposit is copied only when the prefactura line names one, so lines
                    ' without a deposit keep whatever a new factura_linea starts with.
                    If prefL.deposito_id > 0 Then
                        .Deposito = prefL.Deposito
                        .v_deposito_id = prefL.deposito_id
                    End If
                    .servicio_id = prefL.servicio_id
                    .orden_id = prefL.orden_id
                    .v_orden_entrega_linea_id = prefL.orden_entrega_linea_id

                    ' Each pre-delivery line becomes an orden_entrega_linea on the invoice line.
                    For Each OEL As preorden_entrega_linea In prefL.lst_PreOrdenEntregaLinea
                        Dim _oel As New orden_entrega_linea
                        With _oel
                            ' When the prefactura line already points to a delivery line, every
                            ' copied delivery line takes that id, so it refers to the existing row
                            ' instead of a new one.
                            If prefL.orden_entrega_linea_id > 0 Then
                                .id = prefL.orden_entrega_linea_id
                            End If

                            .cantidad = OEL.cantidad
                            .cod_bar = OEL.cod_bar
                            .deposito_id = OEL.deposito_id
                            .Deposito = OEL.Deposito
                            .descripcion = OEL.descripcion
                            .producto_id = OEL.producto_id
                            .Producto = OEL.Producto
                            .tipo_entrega = OEL.tipo_entrega
                        End With
                        FaL.lst_OrdenEntregaLinea.Add(_oel)
                    Next
                    ' For an order line, the order's ledger entry is read and its instalment
                    ' balance fetched by entity, voucher, account and instalment; the line joins
                    ' the invoice only when that balance is above zero, with the entry kept in
                    ' libro_diario_tmp for the refinancing and prefactura code that reads it.
                    If .orden_id > 0 Then
                        Dim LD As New libro_diario

                        ' This read goes through the session's connection, not through this
                        ' instance's getConn and gettrn.
                        LD.FillBylibro_diario(.orden_id, ClsVariablesSesion.Instancia.getConn)
                        Dim libro_diario = New List(Of libro_diario)
                        libro_diario = modEntities.libro_diario.FillSaldoCuotaByComprobanteCuota(LD.entidad_id, LD.comprobante, LD.cuenta_id, LD.cuota)
                        ' No result, no rows, or a balance of zero or less all drop the line
                        ' silently; the Then branch adds nothing.
                        If libro_diario Is Nothing OrElse libro_diario.Count = 0 OrElse libro_diario.First.v_Importe <= 0 Then
                        Else
                            .libro_diario_tmp = LD
                            Me.Factura.lst_FacturaLinea.Add(FaL)
                        End If
                    Else
                        ' Lines without an order are always copied.
                        Factura.lst_FacturaLinea.Add(FaL)
                    End If

                End With
            Next

            Dim Pg As pago

            ' Payments copy amount and form; the card, cheque and current-account details are
            ' filled only when the matching pre-record has an id above zero, so one payment can
            ' carry none or several of them.
            For Each prefP As prefactura_pago In Prefactura.lst_PrefacturaPago
                Pg = New pago
                With Pg
                    .importe = prefP.importe
                    .forma_pago_id = prefP.forma_pago_id
                End With
                ' The payment is added before its details are filled; the later blocks change the
                ' same object, so the entry in the list receives them.
                .lst_Pago.Add(Pg)
                If prefP.PrePagoTarjeta.id > 0 Then
                    With Pg.PagoTarjeta
                        .cuotas = prefP.PrePagoTarjeta.cuotas
                        .cupon = prefP.PrePagoTarjeta.cupon
                        .fecha = prefP.PrePagoTarjeta.fecha
                        .lote = prefP.PrePagoTarjeta.lote
                        .tarjeta_cobro_id = prefP.PrePagoTarjeta.tarjeta_cobro_id
                    End With

                End If
                If prefP.PreCheque.id > 0 Then

                    With Pg.Cheque
                        .importe = prefP.PreCheque.importe
                        .banco = prefP.PreCheque.banco
                        .fecha_emision = prefP.PreCheque.fecha_emision
                        .nro_cheque = prefP.PreCheque.nro_cheque
                        .pertenece = prefP.PreCheque.pertenece
                        .vencimiento = prefP.PreCheque.vencimiento
                    End With
                End If

                If prefP.PrepagoCtacte.id > 0 Then
                    With Pg.PagoCtaCte
                        .cuotas = prefP.PrepagoCtacte.cuotas
                        .interes = prefP.PrepagoCtacte.interes
                        .vencimiento = prefP.PrepagoCtacte.vencimiento

                        .pago_id = prefP.id
                    End With
                End If
            Next

            ' When the invoice already has delivery orders stored, a further current-account
            ' payment for the whole invoice total is added, using the company's single-instalment
            ' financing plan for instalments and interest and falling due one month from today.
            If Factura.v_TieneOEntregaEnBD Then
                Dim pago As New pago
                pago.importe = Factura.v_TotalFactura
                ' Here the form is matched by a lower-cased name containing "cta cte", while
                ' CargarFactura matches the tipo field exactly.
                pago.forma_pago_id = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.nombre.ToLower.Contains("cta cte")).id
                Factura.lst_Pago.Add(pago)
                Dim PF As New planes_financiacion
                ' If the company has no plan with cuota 1, Find returns Nothing and the With block
                ' below throws.
                PF = ClsEnumerados.Instancia.lst_PlanesFinanciacion.Find(Function(x) x.empresa_id = ClsVariablesSesion.Instancia.Empresa.id And x.cuota = 1)
                With pago.PagoCtaCte
                    .cuotas = PF.cuota
                    .interes = PF.interes
                    .vencimiento = ClsMain.FechaHoy.AddMonths(1)
                End With

            End If

        End With


    End Sub

    ''' <summary>
    ''' With facturar True, closes the prefactura tied to Factura: marks it baja and appends a note
    ''' naming the invoice to its communication line. Otherwise saves Prefactura from Factura's
    ''' current lines and payments: an existing one has its movements, lines, payments and taxes
    ''' deleted and rewritten, a new one gets the registering user and time. Each stock unit is
    ''' reserved by an egress from its deposit and an ingress into the reserved deposit. An edited
    ''' prefactura is logged against its stored version at the end.
    ''' </summary>
    Public Sub PersistirPrefactura(ByVal facturar As Boolean)
        ' PrfOrig is filled only in the edit branch below; the check at the end of the method logs
        ' only when it was loaded from the database.
        Dim PrfOrig = New prefactura
        If facturar Then
            Dim PreFact = Factura.Prefactura
            With PreFact
                .baja = True
                .Update(getConn, gettrn)
                Dim obs = PreFact.Comunicacion_linea.observaciones
                ' Example: observations "Llamar" become "Llamar", a line break, then "Facturación
                ' de la Prefactura Nro.: 12 con la Factura Nro.: " followed by the invoice number.
                PreFact.Comunicacion_linea.observaciones = obs & vbCrLf & "Facturación de la Prefactura Nro.: " & PreFact.nro_prefactura & " con la Factura Nro.: " & Factura.nro_factura
                PreFact.Comunicacion_linea.fechahora = ClsMain.FechaHora
                PreFact.Comunicacion_linea.Update(getConn, gettrn)
            End With

        Else

            If Prefactura.id > 0 Then
                ' The stored version is read before anything is deleted, so LoguearPrefactura can
                ' compare old and new values.
                PrfOrig.FillByprefactura(Prefactura.id, getConn)

                ' Children go before their parents: movements, lines, each payment's card, cheque
                ' and current-account rows, then the payment, then taxes. The three detail rows
                ' are deleted for every payment whatever its form.
                For Each Mov As movimiento In Prefactura.lstMovimiento
                    Mov.Delete(getConn, gettrn)
                Next
                For Each PreL As prefactura_linea In Prefactura.lst_PrefacturaLinea
                    PreL.Delete(getConn, gettrn)
                Next
                For Each PreP As prefactura_pago In Prefactura.lst_PrefacturaPago
                    PreP.PrePagoTarjeta.Delete(getConn, gettrn)
                    PreP.PreCheque.Delete(getConn, gettrn)
                    PreP.PrepagoCtacte.Delete(getConn, gettrn)
                    PreP.Delete(getConn, gettrn)
                Next
                For Each PreI As prefactura_impuesto In Prefactura.lst_PreFacturaImpuesto
                    PreI.Delete(getConn, gettrn)
                Next
            Else
                ' A new prefactura records who registered it and when; an edited one keeps its
                ' earlier values.
                Prefactura.usuario_registra_id = ClsVariablesSesion.Instancia.Usuario.id
                Prefactura.Usuario_registra = ClsVariablesSesion.Instancia.Usuario

                Prefactura.vFechahoraAdic = ClsVariablesSesion.Instancia.FechaHora
            End If


            ' InsertUpdate saves the header and yields Prefactura.id, which every line, movement
            ' and payment below refers to.
            Prefactura.InsertUpdate(getConn, gettrn)
            ' Client branches not yet saved (id 0) are inserted against the prefactura's entity
            ' and its locality.
            For Each cs In Factura.Cliente.lst_Cliente_sucursal
                If cs.id = 0 Then

                    cs.cliente_id = Prefactura.Entidad.id
                    cs.localidad_id = Prefactura.Entidad.localidad_id
                    cs.Insert(getConn, gettrn)
                End If

            Next
            ' The client's first branch is stored as an additional value on the prefactura.
            If Prefactura.Cliente.lst_Cliente_sucursal.Count > 0 Then Prefactura.setAdicional("cliente_sucursal_id", Prefactura.Cliente.lst_Cliente_sucursal.First.id)

            ' Every current invoice line is written as a new prefactura line and appended to the
            ' in-memory list that LoguearPrefactura later reads.
            For Each l As factura_linea In Factura.lst_FacturaLinea
                Dim Pl As New prefactura_linea
                With Pl
                    .cantidad = l.cantidad
                    .descripcion = l.descripcion
                    .bonificacion = l.bonificacion
                    .iva = l.iva
                    .suntuario = l.suntuario
                    .precio = l.precio
                    .cod_bar = l.cod_bar
                    .prefactura_id = Prefactura.id
                    .producto_stk_id = l.producto_stk_id
                    .servicio_id = l.servicio_id
                    .deposito_id = l.v_deposito_id
                    .producto_id = l.producto_id
                    If l.libro_diario_tmp IsNot Nothing Then .orden_id = l.libro_diario_tmp.id

                    .promocion_linea_id = l.promocion_linea_id
                    ' When the line comes from a ledger entry, its voucher number replaces the bar
                    ' code.
                    If l.v_LibroDiario.id > 0 Then
                        .cod_bar = l.v_LibroDiario.comprobante
                    End If
                    .Insert(getConn, gettrn)
                    Prefactura.lst_PrefacturaLinea.Add(Pl)
                    ' Stock units must still be in the line's deposit; otherwise the whole save
                    ' stops with an exception and the caller's transaction is left to undo it.
                    If l.producto_stk_id > 0 Then
                        If l.Producto_stk.isStock(l.v_v_Deposito) Then
                            ' The cached movement list is dropped before vUltimoDeposito is read,
                            ' the same pattern AnularOrdenesEntregaLineas uses for delivery lines.
                            l.Producto_stk.lst_Movimiento = Nothing
                            Dim Deposito = l.Producto_stk.vUltimoDeposito.id
                            Dim Mov As New movimiento
                            Mov.fechahora = ClsMain.FechaHora
                            Mov.movimiento_estado_id = movimiento_estado.getIdEstado("PREFACTURA EGRESO", "EGRESO")
                            Mov.producto_stk_id = l.producto_stk_id
                            Mov.deposito_id = Deposito
                            Mov.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                            Mov.prefactura_id = Prefactura.id
                            Mov.Insert(getConn, gettrn)

                            ' The reserved deposit comes from the branch parameter "DEPOSITO
                            ' RESERVADOS" with default "0"; zero means it is not configured, and
                            ' the save fails.
                            Dim Depos_id = modEntities.parametro.GetValor("DEPOSITO RESERVADOS", "0", "Identificador del depósito donde se colocan los productos de stock reservados por una prefactura.", modEntities.ClsVariablesSesion.Instancia.Sucursal.id, modEntities.ClsEnumerados.Acceso.Usuario, "VENTA")
                            If CDbl(Depos_id) = 0 Then
                                Throw New Exception("No está configurado el parámetro 'DEPOSITO RESERVADOS' para esta sucursal.")
                            End If
                            ' The ingress starts as a clone of the egress, so it shares unit,
                            ' user, prefactura and time, and only state and deposit change.
                            Dim MovRes As movimiento = Mov.Clone
                            MovRes.movimiento_estado_id = movimiento_estado.getIdEstado("PREFACTURA INGRESO", "INGRESO")
                            MovRes.deposito_id = Depos_id
                            MovRes.Insert(getConn, gettrn)

                            ' Both movements carry the same time from the clone;
                            ' IncrementarSegundos is run on the ingress, the later of the pair.
                            MovRes.IncrementarSegundos(getConn, gettrn)

                        Else
                            Throw New Exception("No se encuentra stock del producto " & l.Producto_stk.vCodDesc & " ID: " & l.producto_stk_id & ", es posible tambien que se haya movido del deposito el producto seleccionado.")
                        End If
                    End If
                End With
            Next
            ' Each payment header is inserted first so its id can go to the detail row. The detail
            ' kind comes from a lower-cased substring of the form's tipo, tried as "tarjeta", then
            ' "cheque", then "cta cte"; a tipo such as "TARJETA CREDITO" gives a card row, and a
            ' tipo matching none gets only the header.
            For Each pa As pago In Factura.lst_Pago
                Dim pre_pa As New prefactura_pago
                With pre_pa
                    .importe = pa.importe
                    .anulado = pa.anulado
                    .prefactura_id = Prefactura.id
                    .forma_pago_id = pa.forma_pago_id
                    .Insert(getConn, gettrn)
                End With
                If pa.Forma_pago.tipo.ToLower.Contains("tarjeta") Then
                    Dim pre_ta As New prepago_tarjeta
                    With pre_ta
                        .cupon = pa.PagoTarjeta.cupon
                        .lote = pa.PagoTarjeta.lote
                        .cuotas = pa.PagoTarjeta.cuotas
                        .conciliado = pa.PagoTarjeta.conciliado
                        .fecha = pa.PagoTarjeta.fecha
                        .vencimiento = pa.PagoTarjeta.vencimiento
                        .controlado = pa.PagoTarjeta.controlado
                        .porcentaje_comercio = pa.PagoTarjeta.porcentaje_comercio
                        .porcentaje_banco = pa.PagoTarjeta.porcentaje_banco
                        .porcentaje_tarjeta = pa.PagoTarjeta.porcentaje_tarjeta
                        .tope_cliente = pa.PagoTarjeta.tope_cliente
                        .pago_id = pre_pa.id
                        .lote_id = pa.PagoTarjeta.lote_id
                        .tarjeta_cobro_id = pa.PagoTarjeta.tarjeta_cobro_id
                        .tarjeta_banco_id = pa.PagoTarjeta.tarjeta_banco_id
                        .tarjeta_promocion_id = pa.PagoTarjeta.tarjeta_promocion_id

                        .Insert(getConn, gettrn)
                    End With
                ElseIf pa.Forma_pago.tipo.ToLower.Contains("cheque") Then
                    Dim pre_ch As New precheque
                    With pre_ch
                        .banco = pa.ChequeMovimiento.Cheque.banco
                        .fecha_emision = pa.ChequeMovimiento.Cheque.fecha_emision
                        .importe = pa.ChequeMovimiento.Cheque.importe
                        .nro_cheque = pa.ChequeMovimiento.Cheque.nro_cheque
                        .pago_prov_id = pa.ChequeMovimiento.pago_prov_id
                        .pertenece = pa.ChequeMovimiento.Cheque.pertenece
                        .vencimiento = pa.ChequeMovimiento.Cheque.vencimiento
                        .pago_id = pre_pa.id
                        .Insert(getConn, gettrn)
                    End With
                ElseIf pa.Forma_pago.tipo.ToLower.Contains("cta cte") Then
                    Dim pre_cc As New prepago_ctacte
                    With pre_cc
                        .cuotas = pa.PagoCtaCte.cuotas
                        .interes = pa.PagoCtaCte.interes
                        .vencimiento = pa.PagoCtaCte.vencimiento
                        .pago_id = pre_pa.id
                        .Insert(getConn, gettrn)
                    End With
                End If
            Next
        End If
        ' Logging runs only for an edited prefactura whose stored copy was read.
        If PrfOrig.id > 0 Then
            LoguearPrefactura(Prefactura, PrfOrig)
        End If
    End Sub
    ''' <summary>
    ''' Writes one "MODIFICACION PREVENTA" log row for the prefactura, opening with who changed
    ''' which document, then one "Field: old-&gt;new." fragment per changed header field, such as
    ''' "Cliente: A-&gt;B.", followed by added, modified and removed lines and a payment summary.
    ''' </summary>
    Public Sub LoguearPrefactura(ByVal Prefactura As modEntities.prefactura, ByVal prefOrig As modEntities.prefactura)
        Dim msg As String = String.Format("{0} modifica la Preventa Nro {1} del {2}.", ClsVariablesSesion.Instancia.Usuario.ApeyNom, Prefactura.v_PrefijoNro, Prefactura.fecha)
        Dim LOG As New log("MODIFICACION PREVENTA", "prefactura", msg)
        LOG.setAdicional("id", Prefactura.id)

        If Prefactura.entidad_id <> prefOrig.entidad_id Then
            LOG.log &= String.Format("Cliente: {0}->{1}.{2}", prefOrig.v_ClienteAyN, Prefactura.v_ClienteAyN, vbCrLf)
        End If
        If Prefactura.fecha <> prefOrig.fecha Then
            LOG.log &= String.Format("Fecha: {0}->{1}.{2}", prefOrig.fecha.ToString("d"), Prefactura.fecha.ToString("d"), vbCrLf)
        End If
        If Prefactura.v_PrefijoNro <> prefOrig.v_PrefijoNro Then
            LOG.log &= String.Format("Nro: {0}->{1}.{2}", prefOrig.v_PrefijoNro, Prefactura.v_PrefijoNro, vbCrLf)
        End If
        If Prefactura.tipo_factura <> prefOrig.tipo_factura Then
            LOG.log &= String.Format("Tipo: {0}->{1}.{2}", prefOrig.tipo_factura, Prefactura.tipo_factura, vbCrLf)
        End If
        ' Legajo and observations are compared after Trim, so changes that only add or remove
        ' surrounding spaces are not logged.
        If Prefactura.ticket_proforma.Trim <> prefOrig.ticket_proforma.Trim Then
            LOG.log &= String.Format("Legajo: {0}->{1}.{2}", prefOrig.ticket_proforma, Prefactura.ticket_proforma, vbCrLf)
        End If
        If Prefactura.usuario_id <> prefOrig.usuario_id Then
            LOG.log &= String.Format("Vendedor: {0}->{1}{2}.", prefOrig.v_Usuario, Prefactura.v_Usuario, vbCrLf)
        End If
        If Prefactura.observaciones.Trim <> prefOrig.observaciones.Trim Then
            LOG.log &= String.Format("Observaciones: {0}->{1}.{2}", prefOrig.observaciones, Prefactura.observaciones, vbCrLf)
        End If
        ' Lines with id 0 count as added.
        Dim AgregadosLST As List(Of prefactura_linea) = Prefactura.lst_PrefacturaLinea.FindAll(Function(x) x.id = 0).ToList
        If AgregadosLST.Count > 0 Then
            LOG.log &= "Líneas Agregadas:"
            For Each x As prefactura_linea In AgregadosLST
                LOG.log &= String.Format("{0} {1} Subtotal: {2}.{3}", x.cantidad, x.descripcion, String.Format("{0:c}", x.v_Subtotal), vbCrLf)
            Next
        End If

        ' A line counts as modified when the stored version has the same id and differs in
        ' quantity, description or subtotal.
        Dim ModificadosLST As List(Of prefactura_linea) = Prefactura.lst_PrefacturaLinea.FindAll(Function(x) x.id > 0 AndAlso prefOrig.lst_PrefacturaLinea.Exists(Function(y) y.id = x.id AndAlso (y.cantidad <> x.cantidad OrElse y.descripcion <> x.descripcion OrElse y.v_Subtotal <> x.v_Subtotal))).ToList
        If ModificadosLST.Count > 0 Then
            LOG.log &= "Líneas Modificadas:"
            For Each x As prefactura_linea In ModificadosLST
                Dim m As prefactura_linea = prefOrig.lst_PrefacturaLinea.Find(Function(y) y.id = x.id)
                ' In this fragment the current line's values come before the arrow and the stored
                ' line's values after it.
                LOG.log &= String.Format("{0} {1} Subtotal: {2}->{3} {4} Subtotal: {5}.{6}", x.cantidad, x.descripcion, String.Format("{0:c}", x.v_Subtotal), m.cantidad, m.descripcion, String.Format("{0:c}", m.v_Subtotal), vbCrLf)
            Next
        End If

        ' Stored lines whose id is missing from the current list count as removed.
        Dim EliminadosLST As List(Of prefactura_linea) = prefOrig.lst_PrefacturaLinea.FindAll(Function(x) Not Prefactura.lst_PrefacturaLinea.Exists(Function(y) y.id = x.id)).ToList
        If EliminadosLST.Count > 0 Then
            LOG.log &= "Líneas Eliminadas:"
            For Each x As prefactura_linea In EliminadosLST
                LOG.log &= String.Format("{0} {1} Subtotal: {2}.{3}", x.cantidad, x.descripcion, String.Format("{0:c}", x.v_Subtotal), vbCrLf)
            Next
        End If

        ' Payments are compared only through their vDetallePagos summary text.
        If Prefactura.vDetallePagos <> prefOrig.vDetallePagos Then
            LOG.log &= String.Format("Pagos: {0}->{1}.{2}", prefOrig.vDetallePagos, Prefactura.vDetallePagos, vbCrLf)
        End If

        ' The log row goes into the same transaction as the prefactura changes.
        LOG.Insert(getConn, gettrn)
    End Sub
    ''' <summary>
    ''' Rebuilds Factura's payments: keeps those with current-account interest above zero, then adds
    ''' one payment for the part of the invoice total they do not cover, in the form of the first
    ''' payment before the rebuild, one instalment, no interest, due today. Example: total 1000,
    ''' kept payments worth 600 in pesos, so a 400 payment is added; if they already sum to 1000,
    ''' nothing is added. The list must hold at least one payment, since First throws on an empty
    ''' list.
    ''' </summary>
    Public Sub ActualizarPagos()
        Dim lst_FaP = New List(Of pago)
        lst_FaP = Factura.lst_Pago.Where(Function(pa) pa.PagoCtaCte.interes > 0).ToList
        ' Read before Clear, which would otherwise lose the first payment's form.
        Dim F_P_ID = Factura.lst_Pago.First.forma_pago_id
        Factura.lst_Pago.Clear()
        Factura.lst_Pago.AddRange(lst_FaP)

        ' The sum uses each payment's ImportePesos, not its importe.
        Dim PesosConInteres As Decimal = lst_FaP.Sum(Function(pag) pag.ImportePesos)

        'Cargando las faltantes en pesos
        If Factura.v_TotalFactura - PesosConInteres <> 0 Then
            Dim FaP As New pago
            With FaP
                .forma_pago_id = F_P_ID
                .importe = Factura.v_TotalFactura - PesosConInteres
                .PagoCtaCte.cuotas = 1
                .PagoCtaCte.interes = 0
                .PagoCtaCte.vencimiento = ClsMain.FechaHoy
            End With

            Factura.lst_Pago.Add(FaP)
        End If

    End Sub
    ''' <summary>
    ''' Builds a warning with one row per distinct product in lst_ProductosQueNoSeCargaron: "(n) "
    ''' and its code and description, where n counts its appearances. A product listed twice gives
    ''' "(2) ..."; an empty list still returns the header and the closing sentence.
    ''' </summary>
    Public Function MensajeStockDeposito() As String
        Dim Msg As String = "No hay stock en el deposito seleccionado de los siguientes productos:" & vbCrLf
        For Each grp In (From pr As producto In lst_ProductosQueNoSeCargaron Group By pr.id Into Group Select cantidad = Group.Count, Group.First).ToList

            Msg &= "(" & grp.cantidad & ") " & grp.First.vCodDesc & vbCrLf
        Next

        Return Msg & vbCrLf & "Pudo haber ocurrido un movimiento entre depositos o una venta mientras se realizaba el proceso actual."
    End Function

    ''' <summary>
    ''' Groups the missing stock units by product and writes "(n) code-description IDs: a, b" per
    ''' product, for example "(2) ... IDs: 14, 19", taking the text from the first unit's product.
    ''' </summary>
    Public Function MensajeProductosNoEnStock() As String
        Dim Msg As String = "Los siguientes productos ya no se encuentran en stock: " & vbCrLf
        For Each PR In (From s As producto_stk In lst_ProductosStkQueNoSeCargaron Group By s.producto_id Into Group Select cantidad = Group.Count, Group.First, lstPS = Group.ToList).ToList
            Msg &= "(" & PR.cantidad & ") " & CType(PR.First, modEntities.producto_stk).Producto.vCodDesc & " IDs: " & String.Join(", ", (From x In PR.lstPS Select x.id)) & vbCrLf
        Next
        Return Msg & vbCrLf & "Pudo haber ocurrido un movimiento entre depositos o una venta mientras se realizaba el proceso actual."
    End Function

    ''' <summary>
    ''' Saves Factura as a sale. Refinancing lines first cause one credit note per refinanced
    ''' invoice, a receipt that applies those notes against the old instalments, and the replacement
    ''' of those lines by one line per old invoice. FacturaConMovimiento then writes the invoice,
    ''' new client branches are inserted, accounting runs once per currency and, if asked, a
    ''' delivery order is created.
    ''' </summary>
    Public Sub PersistirFacturaVenta(Optional ByVal haceOrdenEntrega As Boolean = False,
                                     Optional ByVal facturaSinStock As Boolean = False)
        Try

            ' The refinancing branch applies only when at least one line's service has tipo
            ' "REFINANCIACION".
            If Factura.lst_FacturaLinea.Exists(Function(x) x.Servicio.tipo = "REFINANCIACION") Then

                Dim lst_FactAgrupadas As New List(Of factura)
                Dim lst_NC As New List(Of factura)
                ' Installments are loaded before the credit notes are persisted: a note numbered
                ' like the refinanced invoice shares its instalment's balance.
                Dim Cobranza As New modTesoreria.ClsCobranzas
                Cobranza.Cliente = Factura.Cliente
                Cobranza.CargarCuotas(True, , Factura.conciliado)
                ' Refinancing lines with a ledger entry are grouped by the entry's voucher number
                ' and their prices summed; lines of 300 and 200 on one voucher make one group with
                ' totalRefinanciado 500.
                For Each CH In (From fl In Factura.lst_FacturaLinea Where fl.Servicio.tipo = "REFINANCIACION" AndAlso fl.libro_diario_tmp IsNot Nothing Group By fl.libro_diario_tmp.comprobante Into Group Select NroFactura = comprobante, Group.First.libro_diario_tmp.entidad_id, Group.First.servicio_id, Group.First.descripcion, totalRefinanciado = Group.Sum(Function(x) x.precio), Group.First.libro_diario_tmp)
                    ' A separate instance persists each note, because PersistirNotaCredito ends by
                    ' replacing its own Factura with the note; the invoice being saved here stays
                    ' in place.
                    Dim L As New ClsFacturaVta
                    'generar NC
                    Dim NC As New factura
                    NC = Factura.Clone
                    NC.tipo_factura = "NOTA DE CREDITO"
                    NC.pto_vta_id = Factura.pto_vta_id
                    NC.Pto_vta = Factura.Pto_vta
                    ' The number joins the point of sale's number and the value ReturnLastNro
                    ' gives, with widths 4 and 8, separated by a hyphen.
                    NC.nro_factura = modFunciones.FuncUtiles.CerosAIzq(NC.Pto_vta.nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(NC.ReturnLastNro(ClsVariablesSesion.Instancia.Sucursal.id, NC.tipo, NC.conciliado, NC.pto_vta_id), 8)

                    'cargar la factura para una sola LD
                    Dim Fref As New factura
                    ' The refinanced invoice is found by voucher number and entity through the
                    ' session connection; First throws if none matches.
                    Fref = (From f In factura.FillListByParameters(ClsVariablesSesion.Instancia.getConn, CH.NroFactura, , , CH.entidad_id)).ToList.First

                    Dim FL As New factura_linea
                    FL.servicio_id = CH.servicio_id
                    FL.descripcion = "Refinanciacion de comprobante " & CH.NroFactura
                    ' The negative price makes the note total negative; with totalRefinanciado 500
                    ' the line is priced at -500.
                    FL.precio = CH.totalRefinanciado * -1
                    ' The line takes the id of the refinanced invoice's first line;
                    ' PersistirNotaCredito stores that id in cred_deb as the credited line.
                    FL.id = Fref.lst_FacturaLinea.First.id

                    FL.cantidad = 1
                    FL.moneda_id = modEntities.ClsEnumerados.Instancia.lst_Moneda.First.id
                    FL.libro_diario_tmp = CH.libro_diario_tmp

                    NC.lst_FacturaLinea.Add(FL)

                    lst_FactAgrupadas.Add(Fref)
                    Dim Fp As New pago
                    ' The payment form is the original invoice's payment on the refinanced instalment's account.
                    Fp.forma_pago_id = Fref.lst_Pago.First(Function(p) p.Forma_pago.cuenta_id = CH.libro_diario_tmp.cuenta_id).forma_pago_id
                    ' The payment equals the note total, so it is negative too.
                    Fp.importe = NC.v_TotalFactura
                    Fp.PagoCtaCte.cuotas = 1
                    Fp.PagoCtaCte.vencimiento = ClsMain.FechaHoy
                    NC.lst_Pago.Add(Fp)
                    L.Factura = NC

                    L.PersistirNotaCredito()
                    lst_NC.Add(NC)
                Next

                For Each F As factura In lst_FactAgrupadas
                    ' This is the total of the credit note issued for this original invoice,
                    ' made positive because note totals are negative. Installments are
                    ' taken whole while the amount exceeds them, and the last one is capped. With
                    ' 500 against installments of 300 and 300, the first goes in at 300 and the
                    ' second at 200.
                    Dim imp = lst_NC(lst_FactAgrupadas.IndexOf(F)).v_TotalFactura * -1 'Importe de la NC
                    ' Only instalments whose voucher equals the refinanced invoice's number are
                    ' applied, in the order Cobranza loaded them; once the running amount reaches
                    ' zero or less, the rest are skipped.
                    For Each LD In Cobranza.lst_LibroDiario.FindAll(Function(x) x.comprobante = F.nro_factura)
                        If imp > 0 Then
                            If imp > LD.v_Importe Then
                                Cobranza.AgregarCuotaARecibo(LD)

                            Else
                                Cobranza.AgregarCuotaARecibo(LD)
                                Cobranza.Recibo.lst_ReciboLinea.Last.importe = imp
                            End If
                            imp -= LD.v_Importe
                        End If
                    Next

                Next
                For Each nc As factura In lst_NC
                    ' The note's own line on the current account, taken from its process.
                    Cobranza.AgregarCuotaARecibo(libro_diario.FillListGenerico(Cobranza.getConn, modTesoreria.ClsCobranzas.CuentasCorrientes(), , , nc.entidad_id, nc.proceso_id).FirstOrDefault)
                Next
                ' The receipt is a type "X" collection in the session's branch for the invoice's
                ' client, point of sale and conciliation flag, numbered from the invoice's point
                ' of sale and Recibo.ReturnLastNro.
                With Cobranza.Recibo
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    .cliente_id = Factura.Cliente.id
                    .fechahora = ClsMain.FechaHora
                    .tipo = "X"
                    .tipo_recibo = "COBRANZA"
                    .conciliado = Factura.conciliado
                    .observaciones = "Conciliación de Refinanciacion por NC"
                    .pto_vta_id = Factura.pto_vta_id


                    .nro_recibo = modFunciones.FuncUtiles.CerosAIzq(Factura.Pto_vta.nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(Cobranza.Recibo.ReturnLastNro(), 8)
                End With
                ' The receipt is persisted once all notes exist, and before the refinancing lines
                ' are replaced below.
                Cobranza.PersistirCobranza(True)

                ' For each refinanced invoice, all refinancing lines pointing at its voucher give
                ' way to one line described by the service description plus "Comprobante" and the
                ' invoice number, priced at their sum; lines of 300 and 200 become one line of
                ' 500.
                For Each f As factura In lst_FactAgrupadas
                    Dim FL As New factura_linea
                    With FL
                        .descripcion = Factura.lst_FacturaLinea.Where(Function(ln) ln.Servicio.tipo = "REFINANCIACION" AndAlso ln.libro_diario_tmp IsNot Nothing AndAlso ln.libro_diario_tmp.comprobante = f.nro_factura).First.Servicio.descripcion & ". " & "Comprobante " & f.nro_factura
                        .servicio_id = Factura.lst_FacturaLinea.Where(Function(ln) ln.Servicio.tipo = "REFINANCIACION" AndAlso ln.libro_diario_tmp IsNot Nothing AndAlso ln.libro_diario_tmp.comprobante = f.nro_factura).First.servicio_id
                        .cantidad = 1
                        .precio = Factura.lst_FacturaLinea.Where(Function(ln) ln.Servicio.tipo = "REFINANCIACION" AndAlso ln.libro_diario_tmp IsNot Nothing AndAlso ln.libro_diario_tmp.comprobante = f.nro_factura).ToList.Sum(Function(x) x.precio)
                    End With
                    ' Removal runs before the new line is added; the new line has no ledger entry,
                    ' so the filter would not match it anyway.
                    Factura.lst_FacturaLinea.RemoveAll(Function(x) x.Servicio.tipo = "REFINANCIACION" AndAlso x.libro_diario_tmp IsNot Nothing AndAlso x.libro_diario_tmp.comprobante = f.nro_factura)
                    Factura.lst_FacturaLinea.Add(FL)

                Next

            End If

            ' The invoice, its lines, stock movements and payments are written here, before
            ' branches and accounting, so the later steps can use Factura.id and proceso_id.
            FacturaConMovimiento(haceOrdenEntrega)


            For Each cs In Factura.Cliente.lst_Cliente_sucursal
                If cs.id = 0 Then
                    cs.cliente_id = Factura.Cliente.id
                    cs.localidad_id = Factura.Cliente.localidad_id
                    cs.Insert(getConn, gettrn)
                End If
            Next

            If Factura.Cliente.lst_Cliente_sucursal.Count > 0 Then Factura.setAdicional("cliente_sucursal_id", Factura.Cliente.lst_Cliente_sucursal.First.id)

            ' Currency id 1 is always included, then each payment's currency; grouping by id
            ' removes repeats, so payments in currencies 1, 1 and 2 run VentaContable twice, once
            ' for 1 and once for 2.
            Dim lstMonedas As New List(Of moneda)
            lstMonedas.Add(New moneda(1))

            lstMonedas.AddRange(Factura.lst_Pago.Select(Function(p) p.Forma_pago.Moneda).ToList)
            For Each mo In (From mo2 In lstMonedas Group By mo2.id Into Group Select Group.First).ToList
                ClsVentaContable.VentaContable(Factura, mo, ClsVariablesSesion.Instancia)
            Next

            If haceOrdenEntrega Then
                GenerarOrdenEntrega()
            End If
        Catch ex As Exception
            ' Failures reach the caller as a plain Exception carrying the original message.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one new "ENTREGA" order in state "NUEVA" for the invoice's entity, number and user,
    ''' then one "RETIRA DE DEPOSITO" line per invoice line with a stock unit or a product. The
    ''' order is inserted first because each line needs its id.
    ''' </summary>
    Public Sub GenerarOrdenEntrega()
        Dim oeg As New modEntities.orden_entrega

        oeg.EstadoFila = "N"
        With Factura
            oeg.entidad_id = .entidad_id
            oeg.Entidad = .Entidad
            oeg.nro_factura = .nro_factura
            oeg.usuario_id = .usuario_id
            oeg.Usuario = .Usuario
            ' Numbered from the session branch's number and orden_entrega.ReturnLastNro, widths 4
            ' and 8, joined by a hyphen.
            oeg.nro_orden = modFunciones.FuncUtiles.CerosAIzq(modEntities.ClsVariablesSesion.Instancia.Sucursal.nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(modEntities.orden_entrega.ReturnLastNro, 8)
            oeg.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            oeg.fechahora = ClsMain.FechaHora
            oeg.fecha_entrega = ClsMain.FechaHora
            oeg.tipo = "ENTREGA"
            oeg.estado = "NUEVA"


            oeg.Insert(getConn, gettrn)

            For Each fl In Factura.lst_FacturaLinea.FindAll(Function(x) x.producto_stk_id > 0 Or x.producto_id > 0)
                Dim oel As New modEntities.orden_entrega_linea
                With oel
                    .cantidad = fl.cantidad
                    .cod_bar = fl.cod_bar
                    If fl.Producto.id = 0 Then fl.Producto = Nothing
                    .descripcion = fl.Producto.descripcion
                    .producto_id = fl.producto_id
                    .Producto = fl.Producto
                    ' The product's bar code overwrites the one copied from the invoice line just
                    ' above.
                    .cod_bar = fl.Producto.cod_bar
                    .deposito_id = 0
                    ' Stock-unit lines point at the "DEPOSITO RESERVADOS" deposit, the parameter
                    ' FacturaConMovimiento also uses for the reservation ingress; lines for plain
                    ' products keep deposit 0.
                    If fl.producto_stk_id > 0 Then .deposito_id = modEntities.parametro.GetValor("DEPOSITO RESERVADOS", "51", "Identificador del depósito donde se colocan los productos de stock reservados por una orden de entrega", modEntities.ClsVariablesSesion.Instancia.Sucursal.id)
                    .factura_linea_id = fl.id
                    .Factura_linea = fl
                    .EstadoFila = "N"
                    .tipo_entrega = "RETIRA DE DEPOSITO"
                    .fecha_entrega = ClsMain.FechaHora
                    .orden_entrega_id = oeg.id

                    .Insert(getConn, gettrn)
                End With
            Next
        End With

    End Sub


    ''' <summary>
    ''' Issues a credit note for every line in Factura: inserts a "NOTA DE CREDITO VENTA" process,
    ''' inserts the note as a clone of Factura with a new number, and for each original line inserts
    ''' a copy on the note and a cred_deb row linking the two. Returned stock units go back into a
    ''' deposit and are marked unsold; payments, taxes and accounting follow. On return Factura is
    ''' the note. A DepositoID above zero forces the deposit of the lines and return movements.
    ''' </summary>
    Public Sub PersistirNotaCredito(Optional ByVal DepositoID As Integer = 0)

        Dim prc As New proceso("NOTA DE CREDITO VENTA", Factura.nro_factura)
        prc.fecha_operacion = Factura.fecha
        prc.observacion = Factura.observacion
        prc.comprobante = "Nc " & Factura.tipo & " " & Factura.nro_factura
        prc.Insert(getConn, gettrn)

        Dim NC As factura = New factura

        ' The note starts as a clone of Factura with the new process and number; once inserted,
        ' its lines are cleared so they can be rebuilt from the copies inserted below.
        NC = Factura.Clone
        NC.proceso_id = prc.id
        ' Numbered the same way as the refinancing notes: point of sale number plus ReturnLastNro
        ' for branch, type, conciliation flag and point of sale, widths 4 and 8.
        NC.nro_factura = modFunciones.FuncUtiles.CerosAIzq(NC.Pto_vta.nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(NC.ReturnLastNro(ClsVariablesSesion.Instancia.Sucursal.id, NC.tipo, NC.conciliado, NC.pto_vta_id), 8)
        NC.Insert(getConn, gettrn)
        NC.lst_FacturaLinea.Clear()

        For Each fl As factura_linea In Factura.lst_FacturaLinea

            ' Crediting a credit note fails as soon as one of its lines was already returned.
            If Factura.tipo_factura = "NOTA DE CREDITO" AndAlso fl.vFueDevuelta Then
                Throw New Exception("Ya se ha devuelto un producto de esta Nota de Crédito")
            End If

            Dim Credeb As New cred_deb

            Dim FalC As New factura_linea
            FalC = fl.Clone
            FalC.factura_id = NC.id
            FalC.moneda_id = 1
            ' Every copied line takes DepositoID, which is 0 when the caller passes none.
            FalC.deposito_id = DepositoID

            FalC.Insert(getConn, gettrn)

            ' cred_deb links the credited line (original id) to the new note line.
            Credeb.factura_linea_id = fl.id
            Credeb.cred_deb_linea_id = FalC.id

            If FalC.producto_stk_id > 0 Then
                ' When the configuration asks for it, a modal dialog per returned stock unit asks
                ' for the reason; the text comes from the form's Tag, and cancelling stores an
                ' empty reason.
                If modEntities.cfg_Configuracion.Param_INDICAR_MOTIVO_DEVOLUCION_NOTA_DE_CREDITO Then
                    Dim frmMotivo As New FrmMotivoNC(fl.descripcion)

                    If frmMotivo.ShowDialog = DialogResult.OK Then
                        Credeb.observaciones = frmMotivo.Tag
                    Else
                        Credeb.observaciones = ""
                    End If
                Else
                    Credeb.observaciones = ""
                End If
            Else
                ' For a refinancing line, the reason is the service's description.
                If fl.Servicio.tipo = "REFINANCIACION" Then
                    Credeb.observaciones = fl.Servicio.descripcion
                Else
                    Credeb.observaciones = ""
                End If

            End If
            Credeb.Insert(getConn, gettrn)


            ' A returned stock unit gets an "NC-INGRESO" movement. The deposit is DepositoID if
            ' above zero, else the line's v_deposito_id if above zero, else the deposit of the
            ' unit's last movement; with DepositoID 0 and v_deposito_id 5 the unit returns to
            ' deposit 5.
            If FalC.producto_stk_id > 0 Then
                Dim mov As New movimiento
                With mov
                    .fechahora = ClsMain.FechaHora
                    .movimiento_estado_id = modEntities.movimiento_estado.getIdEstado("NC-INGRESO", "INGRESO")
                    .producto_stk_id = FalC.Producto_stk.id
                    If DepositoID > 0 Then .deposito_id = DepositoID Else If FalC.v_deposito_id > 0 Then .deposito_id = FalC.v_deposito_id Else .deposito_id = FalC.Producto_stk.vUltimoMovimiento.deposito_id
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    .factura_id = FalC.Factura.id

                    Dim resIng As Boolean = False
                    ' If the unit still counts as in stock, an "EGRESO" from its current deposit
                    ' is written first, and after the ingress is inserted its time is moved on by
                    ' IncrementarSegundos.
                    If FalC.Producto_stk.isStock() Then
                        Dim movEgr As New movimiento
                        movEgr.fechahora = ClsMain.FechaHora
                        movEgr.movimiento_estado_id = movimiento_estado.getIdEstado("EGRESO", "EGRESO")
                        movEgr.producto_stk_id = FalC.Producto_stk.id
                        movEgr.deposito_id = FalC.Producto_stk.vUltimoMovimiento.deposito_id
                        movEgr.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                        movEgr.factura_id = FalC.Factura.id
                        movEgr.Insert(getConn, gettrn)
                        resIng = True
                    End If
                    .Insert(getConn, gettrn)
                    'Incrementar segundo para el egreso
                    If resIng Then .IncrementarSegundos(getConn, gettrn)
                    ' The unit is saved as not sold; price and cost are negated after that Update,
                    ' so the negative values exist only on the in-memory unit the note line holds.
                    With FalC.Producto_stk
                        .vendido = False
                        .Update(getConn, gettrn)
                        .precio *= -1
                        .costo *= -1
                    End With
                End With
            ElseIf FalC.servicio_id > 0 Then
                'devolver el importe a una cuenta.
                If FalC.servicio_id = parametro.GetValor("SERVICIO SENA", False) Then
                    Dim libro_dia = Credeb.Factura_linea.Factura.Proceso.lst_libro_diario.Where(Function(ld) ld.cuenta_id = FalC.Servicio.cuenta_id)
                    If libro_dia.Count > 0 Then FalC.v_LibroDiario = libro_dia.First
                End If

            End If


            NC.lst_FacturaLinea.Add(FalC)

        Next
        ' Factura takes the note's id and process before the base PersistirPagos runs, since that
        ' method takes no arguments and works on this instance's Factura.
        Factura.id = NC.id
        Factura.proceso_id = NC.proceso_id

        ' The note's cloned payments are dropped; after the base method persists Factura's
        ' payments, those are attached to the note.
        NC.lst_Pago.Clear()
        MyBase.PersistirPagos()

        NC.lst_Pago.AddRange(Factura.lst_Pago)

        ' Taxes on the note are recalculated twice, once with each value of the base method's
        ' flag.
        MyBase.RecalcularImpuestos(NC, False)
        MyBase.RecalcularImpuestos(NC, True)

        ' From here on Factura is the note; callers that still need the credited invoice must hold
        ' their own reference.
        Factura = NC


        ' Unlike PersistirFacturaVenta, only the currencies of the note's payments are posted;
        ' currency 1 is not added when no payment uses it.
        For Each mon In (From mo In Factura.lst_Pago.Select(Function(p) p.Forma_pago.Moneda).ToList Group By mo.id Into Group Select Group.First).ToList
            ClsVentaContable.VentaContable(Me.Factura, mon, ClsVariablesSesion.Instancia)
        Next

    End Sub


    ''' <summary>
    ''' Annuls the active delivery lines of Factura's non-deleted lines. For a plain product, or a
    ''' product line without a stock unit, a delivery line holding more than the invoice line keeps
    ''' the invoice quantity and a new line with the remainder is inserted, taking over the pending
    ''' pickups: delivery 5 against invoice 2 gives a new line of 3 and an annulled line of 2. Each
    ''' order touched is then closed, and also annulled when none of its lines remain active.
    ''' </summary>
    Public Sub AnularOrdenesEntregaLineas()
        ' One timestamp marks every line and order annulled in this call.
        Dim fechamov As DateTime = ClsMain.FechaHora
        Dim loe As New List(Of modEntities.orden_entrega)

        For Each fl As factura_linea In Factura.lst_FacturaLinea.FindAll(Function(x) x.EstadoFila <> "D")
            For Each oel As orden_entrega_linea In fl.lst_OrdenEntregaLinea.Where(Function(x) x.Orden_entrega.vEstaAnulada = False AndAlso x.vEstaAnulada = False).ToList
                If (oel.Producto.es_producto_stk = False) OrElse (oel.producto_id > 0 AndAlso fl.producto_stk_id = 0) Then
                    Dim OELN = oel.Clone
                    OELN.cantidad -= fl.cantidad

                    ' With a remainder of zero or less nothing is inserted; the old line is still
                    ' set to the invoice quantity and annulled.
                    If OELN.cantidad > 0 Then
                        OELN.Insert(getConn, gettrn)

                        ' baja retiros pendientes
                        For Each retiro As modEntities.orden_entrega_retiro_linea In modEntities.orden_entrega_retiro_linea.FillListByOrden_entrega_linea(oel.id, getConn)
                            ' Each pickup of the old line is cloned, deleted, and inserted again
                            ' pointing at the new remainder line.
                            Dim retNueva As modEntities.orden_entrega_retiro_linea = retiro.Clone
                            retiro.Delete(getConn, gettrn)

                            retNueva.orden_entrega_linea_id = OELN.id
                            retNueva.Insert(getConn, gettrn)
                        Next

                    End If
                    oel.cantidad = fl.cantidad

                End If

                oel.anulada = fechamov
                oel.Update(getConn, gettrn)

                ' Orders are collected once each, matched by id.
                If Not loe.Exists(Function(x) x.id = oel.orden_entrega_id) Then
                    loe.Add(oel.Orden_entrega)
                End If
            Next
        Next

        'analizar si todas las líneas de la orden están anuladas y cerrar la orden
        For Each OE As modEntities.orden_entrega In loe
            ' The order's cached line list is dropped so the checks below read its lines again,
            ' including those just annulled and inserted.
            OE.lstOrdenEntregaLinea = Nothing
            ' With all lines annulled, the order is annulled and closed; otherwise it is only
            ' closed when no line has quantity still pending delivery, and left as is when one
            ' does.
            If Not OE.lstOrdenEntregaLinea.Exists(Function(x) x.vEstaAnulada = False) Then
                OE.anulada = fechamov
                OE.cerrada = True
                OE.estado = "CERRADA"
                OE.Update(getConn, gettrn)
            Else

                If Not OE.lstOrdenEntregaLinea.Exists(Function(x) x.v_CantidadPendienteEntrega > 0) Then
                    OE.cerrada = True
                    OE.estado = "CERRADA"
                    OE.Update(getConn, gettrn)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns a new, unsaved process named "FACTURACION VENTA" for conciliated invoices and
    ''' "FACTURACION VENTA PRUEBA" otherwise; the caller sets its fields and inserts it. The
    ''' declaration has no return type, so the value comes back as Object.
    ''' </summary>
    Public Function ObtenerProcesoFactura(ByVal conciliado As Boolean)
        Dim P As proceso
        If conciliado Then
            P = New proceso("FACTURACION VENTA", "")
        Else
            P = New proceso("FACTURACION VENTA PRUEBA", "")
        End If
        Return P
    End Function

    ''' <summary>
    ''' Writes Factura in this order: drops reservation movements of prefactura units no longer on
    ''' the invoice, snapshots the lines, inserts the process and the invoice, links the prefactura,
    ''' inserts each line copy with its stock or order side effects, then persists payments. On
    ''' return Factura.lst_FacturaLinea holds the inserted copies, not the lines it started with.
    ''' </summary>
    Private Sub FacturaConMovimiento(Optional ByVal haceOrdenEntrega As Boolean = False)
        With Factura
            If .prefactura_id > 0 Then
                For Each mov In .Prefactura.lstMovimiento
                    ' Reservations made by PersistirPrefactura for units still on the invoice are
                    ' kept; the others are deleted.
                    If Not .lst_FacturaLinea.Exists(Function(x) x.producto_stk_id = mov.producto_stk_id) Then
                        mov.Delete(getConn, gettrn)
                    End If
                Next
            End If

            Dim lstFacL As New List(Of factura_linea)
            For Each fl As factura_linea In .lst_FacturaLinea
                ' Each line is cloned and its ledger entry, stock unit and prefactura line
                ' references are set on the clone again, since the steps below read them.
                Dim flClone As factura_linea = fl.Clone
                flClone.v_LibroDiario = fl.v_LibroDiario
                flClone.Producto_stk = fl.Producto_stk
                flClone.vNPPrefacturaLinea = fl.vNPPrefacturaLinea
                lstFacL.Add(flClone)
            Next

            ' The list is emptied now and refilled with the inserted copies as each one is
            ' written.
            .lst_FacturaLinea.Clear()

            Dim Proc As proceso = ObtenerProcesoFactura(Factura.conciliado)
            With Proc
                .fechahora = ClsMain.FechaHora
                .fecha_operacion = Factura.fecha
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                .observacion = Factura.observacion
                .comprobante = "Fc " & Factura.tipo & " " & Factura.nro_factura
                .Insert(getConn, gettrn)
            End With
            .proceso_id = Proc.id

            ' When the number is flagged as repeated, its first four characters (the point-of-sale
            ' part) stay and a new number part is taken; "0002-00000100" keeps "0002-" and gets
            ' the value ReturnLastNro returns.
            If Factura.nroRepetido Then Factura.nro_factura = Factura.nro_factura.Substring(0, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(Factura.ReturnLastNro(ClsVariablesSesion.Instancia.Sucursal.id, Factura.tipo, Factura.conciliado, Factura.pto_vta_id), 8)
            ' The final number is also stored as the additional value nro_factura_remito, before
            ' the invoice is inserted.
            Factura.setAdicional("nro_factura_remito", Factura.nro_factura)
            .Insert(getConn, gettrn)

            If .prefactura_id > 0 Then
                .Prefactura.factura_id = .id
                .Prefactura.Update(getConn, gettrn)
            End If

            For Each fl In lstFacL
                Dim Mov As New movimiento
                Dim falc As New factura_linea
                Dim Movint As New movimiento


                falc = fl.Clone()
                falc.factura_id = Factura.id
                falc.moneda_id = 1
                falc.Insert(getConn, gettrn)

                falc.v_LibroDiario = fl.v_LibroDiario

                ' Stock units must be in their last deposit: they are saved as sold and get a
                ' "VENTA" egress from their v_deposito_id; any unit not found aborts the whole
                ' save with an exception.
                If fl.producto_stk_id > 0 Then
                    lst_Producto_stk.Clear()
                    If fl.Producto_stk.isStock(fl.Producto_stk.vUltimoDeposito) Then

                        fl.Producto_stk.vendido = True
                        fl.Producto_stk.Update(getConn, gettrn)

                        With Mov
                            .fechahora = ClsMain.FechaHora
                            .movimiento_estado_id = movimiento_estado.getIdEstado("VENTA", "EGRESO")
                            .producto_stk_id = fl.producto_stk_id
                            .deposito_id = fl.Producto_stk.v_deposito_id
                            .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                            .factura_id = Factura.id

                            .Insert(getConn, gettrn)

                            If haceOrdenEntrega Then 'si hay orden de entrega, tengo que indicar reserva

                                Movint.fechahora = ClsMain.FechaHora
                                Movint.movimiento_estado_id = movimiento_estado.getIdEstado("RESERVADO", "INGRESO")
                                Movint.producto_stk_id = fl.Producto_stk.id
                                Movint.deposito_id = CInt(modEntities.parametro.GetValor("DEPOSITO RESERVADOS", "51", "Identificador del depósito donde se colocan los productos de stock reservados por una orden de entrega", modEntities.ClsVariablesSesion.Instancia.Sucursal.id))
                                ' The reservation deposit must be one of the branch's deposits
                                ' whose sector tipo is "RESERVADO"; otherwise the save stops,
                                ' because later deliveries take units from there.
                                If modEntities.ClsEnumerados.Instancia.lst_DepositoSucursal.Exists(Function(x) x.id = Movint.deposito_id And x.Sector.tipo = "RESERVADO") = False Then
                                    Throw New Exception("No es correcto el parámetro DEPOSITO RESERVADOS de la Sucursal." & vbCrLf & "Debe estar correcto este parámetro para poder hacer las entregas de productos posteriores.")
                                End If

                                Movint.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                                Movint.factura_id = Factura.id
                                Movint.propio = True

                                Movint.Insert(getConn, gettrn)

                                ' The reservation ingress shares the egress's time, and
                                ' IncrementarSegundos is run on it.
                                Movint.IncrementarSegundos(getConn, gettrn)
                            End If
                        End With
                    Else
                        Throw New Exception("No se encuentra stock del producto " & fl.Producto_stk.vCodDesc & " ID: " & fl.producto_stk_id & ", es posible tambien que se haya movido del deposito el producto seleccionado.")

                    End If
                ElseIf fl.orden_id > 0 Then
                    ' An invoiced order is flagged facturada once; if it already is, nothing is
                    ' written.
                    If fl.Orden.facturada = False Then
                        fl.Orden.facturada = True
                        fl.Orden.Update(getConn, gettrn)
                    End If
                ElseIf fl.promocion_linea_id > 0 Then

                End If
                ' The inserted copy, with the new invoice id, takes the original line's place in
                ' Factura.
                .lst_FacturaLinea.Add(falc)
            Next


            ' Payments are persisted by the base class once the invoice has its id.
            MyBase.PersistirPagos()

        End With
    End Sub

    ''' <summary>
    ''' When the invoice's prefactura is saved and has a communication line, marks the first task of
    ''' that line "FINALIZADA" and appends the invoice number to its description; a line without
    ''' tasks is left alone.
    ''' </summary>
    Public Sub ActualizarTareaDePrefactura()
        Dim _preFactura = Factura.Prefactura
        With _preFactura
            If .id > 0 And .comunicacion_linea_id > 0 Then
                If .Comunicacion_linea.lst_Tarea.Count = 0 Then
                Else
                    .Comunicacion_linea.lst_Tarea.First.estado = "FINALIZADA"

                    .Comunicacion_linea.lst_Tarea.First.descripcion += vbCrLf & "Se concretó la venta con la factura Nro.: " & Factura.nro_factura
                    .Comunicacion_linea.lst_Tarea.First.Update(getConn, gettrn)

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Looks up the card payment with this lote and coupon through the connection and returns the
    ''' payment it belongs to.
    ''' </summary>
    Public Function CuponRepetido(ByVal loteId As Integer, ByVal cupon As Integer) As pago
        Dim pagoT As New pago_tarjeta
        pagoT.FillByCupon(loteId, cupon, getConn)
        Return pagoT.Pago
    End Function

    ''' <summary>
    ''' Inserts an "INICIADA" task under "REVERIFICAR PREFACTURA", due in two days and assigned to
    ''' the session user, asking to call the invoice's client, with legajo, address, document number
    ''' and every account CBU, one per line.
    ''' </summary>
    Sub crearTareaFactura()

        Dim Tarea As New tarea
        With Tarea
            .Entidad = Factura.Entidad
            .fecha_hora = ClsMain.FechaHora
            .fecha_hora_fin = ClsMain.FechaHora.AddDays(2)
            .fecha_hora_tarea = ClsMain.FechaHora
            .telefono_contacto = Factura.Entidad.v_telefonos

            ' This second assignment replaces the Entidad set above with the client.
            .Entidad = Factura.Cliente
            .entidad_id = Factura.Cliente.id
            Dim cbus As String = ""
            For Each v_cta As entidad_cuenta In Factura.Cliente.lstEntidadCuenta
                cbus = cbus & v_cta.cbu & vbCrLf
            Next

            .descripcion = "Llamar al cliente " & Factura.Cliente.AyN & " para constatar datos vinculados a la factura nro " & Factura.nro_factura &
              vbCrLf & "Legajo: " & Factura.Cliente.legajo & vbCrLf & "Domiocilio: " & Factura.Cliente.domicilio & "  " & Factura.Cliente.v_Ciudad &
              vbCrLf & "DNI: " & Factura.Cliente.nro_documento & vbCrLf & "CBU: " & cbus
            ' The task hangs on ClsCom's current communication line, whatever it holds when this
            ' runs.
            .comunicacion_linea_id = ClsCom.Comunicacion_linea.id
            .usuario_id_registro = ClsVariablesSesion.Instancia.Usuario.id
            .usuario_id_responsable = ClsVariablesSesion.Instancia.Usuario.id
            .estado = "INICIADA"


            .tarea_categoria_id = modEntities.tarea_categoria.getTareaCategoriaId("REVERIFICAR PREFACTURA")

            .Insert(getConn, gettrn)
        End With

    End Sub
    ''' <summary>
    ''' Runs only when the prefactura has no communication line yet: builds an "INICIADA" sale
    ''' communication for the prefactura's entity with an opening line describing the document and
    ''' seller, persists it through ClsCom, links the prefactura to the new line and saves it. A
    ''' follow-up task is then created unless the client is wholesale or a prefactura line belongs
    ''' to a course.
    ''' </summary>
    Sub crearComunicacionPreFactura()
        If Prefactura.comunicacion_linea_id = 0 Then

            With ClsCom
                ' ClsCom's communication is set to Nothing before it is filled, dropping any one
                ' left from an earlier call.
                .Comunicacion = Nothing
                .Comunicacion.comunicacion_cat_id = modEntities.comunicacion_cat.getComunicacionCatId("VENTA", "CLIENTE")

                With .Comunicacion_linea
                    .Comunicacion = ClsCom.Comunicacion

                    .Comunicacion.comunicacion_estado_id = modEntities.ClsEnumerados.Instancia.lst_ComunicacionEstado.Find(Function(x) x.nombre.ToUpper = "INICIADA").id
                    .Comunicacion.EstadoFila = "N"


                    .Comunicacion.entidad_id = Prefactura.Entidad.id
                    .Comunicacion.comunicacion_cat_id = ClsCom.Comunicacion.comunicacion_cat_id
                    ' The line takes the communication's entity only when it has none yet.
                    If .entidad_id = 0 Then
                        .Entidad = .Comunicacion.Entidad
                        .entidad_id = .Comunicacion.entidad_id
                    End If


                    .Usuario = ClsVariablesSesion.Instancia.Usuario
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id

                    .observaciones = " Alta Comprobante de Pre Venta Nro:  " & Prefactura.nro_prefactura & " a nombre de  " & Prefactura.Cliente.AyN & "." & vbCrLf & "Vendedor: " & Prefactura.v_VendedorAyN

                    .motivo_id = modEntities.motivo.getMotivoId("PREFACTURA")
                    .valoracion = "Buena"
                End With

                ClsCom.PersistirComunicacion()

                Prefactura.comunicacion_linea_id = ClsCom.Comunicacion_linea.id
                Prefactura.Update(getConn, gettrn)

                ' Both ids come from parameters, each with its stated default.
                Dim ID_CAT_MAYORISTA = modEntities.parametro.GetValor("ID CATEGORIA MAYORISTA", "8", "Id de la categoria que corresponde a los mayoristas")
                Dim ID_RUBRO_CURSO = modEntities.parametro.GetValor("ID RUBRO CURSO PADRE", "39", "Id del rubro padre para los cursos", modEntities.ClsEnumerados.Acceso.Administrador)

                'tarea
                Dim hasRubroCurso As Boolean = False
                'ver si es curso
                If modEntities.ClsEnumerados.Instancia.lst_Rubro.Find(Function(x) x.id = ID_RUBRO_CURSO) IsNot Nothing Then
                    For Each pl In Prefactura.lst_PrefacturaLinea
                        If modEntities.ClsEnumerados.Instancia.lst_Rubro.Find(Function(x) x.id = ID_RUBRO_CURSO).v_lst_Hijos.Select(Function(x) x.id).Contains(pl.Producto_stk.rubro_id) Then
                            hasRubroCurso = True
                        End If
                    Next
                End If

                ' A client is wholesale when one of its categories has the wholesale id or has it
                ' as parent; this check reads Factura.Cliente. A non-numeric parameter value skips
                ' the task altogether.
                If IsNumeric(ID_CAT_MAYORISTA) AndAlso
                    Factura.Cliente.lst_ClienteClienteCat.Find(Function(x) x.cliente_categoria_id = ID_CAT_MAYORISTA Or x.Cliente_categoria.padre_id = ID_CAT_MAYORISTA) Is Nothing Then

                    If hasRubroCurso = False Then 'Si es un Curso no se genera la tarea
                        crearTareaPreFactura() 'la tarea se debe crear sólo para los clientes que no son mayoristas
                    End If

                End If


            End With

        Else
        End If
    End Sub
    ''' <summary>
    ''' Inserts an "INICIADA" task under "REVERIFICAR PREFACTURA", due in two days and assigned to
    ''' the session user, asking to call the prefactura's client, with prefactura number, seller,
    ''' address and document number, on the communication line crearComunicacionPreFactura has just
    ''' persisted.
    ''' </summary>
    Private Sub crearTareaPreFactura()
        Dim Tarea As New tarea
        With Tarea
            .Entidad = Prefactura.Entidad
            .fecha_hora = ClsMain.FechaHora
            .fecha_hora_fin = ClsMain.FechaHora.AddDays(2)
            .fecha_hora_tarea = ClsMain.FechaHora
            .telefono_contacto = Prefactura.Entidad.v_telefonos

            .Entidad = Prefactura.Cliente
            .entidad_id = Prefactura.Cliente.id

            Dim cbus As String = ""
            For Each v_cta As entidad_cuenta In Prefactura.Cliente.lstEntidadCuenta
                cbus = v_cta.cbu & vbCrLf
            Next

            .descripcion = "Llamar: " & Prefactura.Cliente.AyN & vbCrLf & "Prefactura: " & Prefactura.nro_prefactura & vbCrLf & "Vendedor: " & Prefactura.v_VendedorAyN & vbCrLf &
                          "Dom.: " & Prefactura.Cliente.domicilio & "  " & Prefactura.Cliente.v_Ciudad & vbCrLf &
                          "DNI: " & Prefactura.Cliente.nro_documento
            .comunicacion_linea_id = ClsCom.Comunicacion_linea.id
            .usuario_id_registro = ClsVariablesSesion.Instancia.Usuario.id
            .usuario_id_responsable = ClsVariablesSesion.Instancia.Usuario.id
            .estado = "INICIADA"

            .tarea_categoria_id = modEntities.tarea_categoria.getTareaCategoriaId("REVERIFICAR PREFACTURA")

            .Insert(getConn, gettrn)
        End With
    End Sub

    ''' <summary>
    ''' Returns the ids of the payment forms marked v_Seleccionada, in the binding source's order;
    ''' every item must be a forma_pago or the loop's cast fails.
    ''' </summary>
    Public Function ArmarListaFormaPago(ByVal bgs As BindingSource) As List(Of Integer)
        Dim FormasPagoSeleccionadas As New List(Of Integer)
        For Each fp As forma_pago In bgs.List
            If fp.v_Seleccionada Then
                FormasPagoSeleccionadas.Add(fp.id)
            End If
        Next
        Return FormasPagoSeleccionadas
    End Function


    ''' <summary>
    ''' Loads the invoices of tipoFactura issued from the given point of sale between the two dates,
    ''' with their relations, and keeps those paid with exactly one payment whose form is in the
    ''' list; an invoice with two payments is dropped even when both forms are listed. Credit notes
    ''' are then filtered once more by the point of sale of the invoice they credit.
    ''' </summary>
    Public Sub CargarFacturasAImprimir(ByVal Desde As DateTime, ByVal Hasta As DateTime, ByVal listaIdsFormaPago As List(Of Integer), ByVal tipoFactura As String, ByVal sucrusal_id As Integer, ByVal PtoVtaOrigenID As Integer)

        lst_Factura = Nothing

        Dim LstPV = New List(Of Integer)
        LstPV.Add(PtoVtaOrigenID)

        If LstPV.Count = 0 Then Exit Sub

        Dim Fac = New List(Of factura)
        Dim ListFact = factura.FillListByPtoVenta(LstPV, Desde, Hasta, False, tipoFactura)

        Fac = factura.CargarRelaciones(ListFact)

        lst_Factura = Fac.Where(Function(f) f.lst_Pago.Count = 1 AndAlso listaIdsFormaPago.Contains(f.lst_Pago.First.forma_pago_id)).Select(Function(f) f).ToList
        If tipoFactura = "NOTA DE CREDITO" Then
            lst_Factura = FiltrarFacturasAsociadasConciliadas()
        End If
    End Sub

    ''' <summary>
    ''' Each note's credited invoice is reached through its first line's cred_deb link, so every
    ''' note must have at least one line.
    ''' </summary>
    Private Function FiltrarFacturasAsociadasConciliadas()
        'Deja solo las n/c cuya factura asociada no pertenece a estos puntos de venta
        Return lst_Factura.Where(Function(NC) {1, 2, 20, 22, 24}.Contains(NC.lst_FacturaLinea.First.CredDeb.Factura_linea.Factura.pto_vta_id) = False).Select(Function(NC) NC).ToList
    End Function
    ''' <summary>
    ''' Renumbers each invoice selected in the grid under NuevoPtoVta, in ascending number order,
    ''' each in its own transaction: sets point of sale, receipt type and print-observations flag,
    ''' takes a new number from the fiscal module or the database, updates the invoice, moves its
    ''' ledger rows to the new number and logs the old values. A failure rolls back only the current
    ''' invoice and rethrows, so earlier ones stay committed and later ones are not processed.
    ''' </summary>
    Public Function ImprimirFacturasActualizarPtoVenta(ByVal grilla As DataGridView, ByVal NuevoPtoVta As pto_vta, ByVal unaSolaLinea As Boolean) As List(Of factura)
        Dim LstF As New List(Of factura)
        Try

            For Each Fi As DataGridViewRow In grilla.SelectedRows
                ' Grid rows must be bound to factura objects; the list returned is this same list,
                ' in selection order.
                LstF.Add(CType(Fi.DataBoundItem, factura))
            Next

            For Each F As factura In LstF.OrderBy(Function(x) x.nro_factura)
                ' Each invoice opens its own transaction here and commits before the next one
                ' starts.
                IniciarTrn()

                Try
                    Dim FNC As factura = F
                    ' The clone keeps the old number, type, point of sale and date for the ledger
                    ' lookup and the log after F is changed.
                    Dim FactClone As factura = F.Clone

                    F.pto_vta_id = NuevoPtoVta.id

                    ' The receipt type is the first one allowed for the company's and the entity's
                    ' IVA conditions.
                    F.tipo = SeleccionarTipoComprobante(F.Entidad)
                    'Si la factura se puede imprimir con observaciones.
                    F.setAdicional("imprimir_observaciones", IIf(NuevoPtoVta.vObservaciones = True, 1, 0))

                    ' generar nro de factura con servicio web
                    If NuevoPtoVta.hasAdicional("TIPO_FACTURA", "E") Then
                        'generar factura electronica
                        If F.getAdicional("fe_cae").Length Then
                            Throw New Exception("Alguna de las facturas seleccionadas ya tienen un CAE asignado." & vbCrLf & "Factura Nro.: " & F.nro_factura)
                        End If
                        Dim ClsFiscal As New modFiscal.ClsFiscal
                        ' Without a configured fiscal device, or when the fiscal call reports an
                        ' error, the fiscal object's error message is thrown.
                        If ClsFiscal.ControlarSiTieneFiscal(NuevoPtoVta.PtoVtaFiscal) Then
                            F.nro_factura = ClsFiscal.FacturaFiscal(F)
                            If ClsFiscal.oFiscalElectronica.Errmensaje IsNot Nothing Then
                                Throw New Exception(ClsFiscal.oFiscalElectronica.Errmensaje)
                            End If
                        Else
                            Throw New Exception(ClsFiscal.oFiscalElectronica.Errmensaje)
                        End If

                    Else ' factura no electrónica, pedir nro a la base de datos
                        ' Otherwise the number joins the point of sale's nro from the enumerated
                        ' list with the value ReturnLastNro gives for this branch, type,
                        ' conciliation flag and new point of sale.
                        F.nro_factura = modFunciones.FuncUtiles.CerosAIzq(modEntities.ClsEnumerados.Instancia.lstPtoVta.Find(Function(x) x.id = NuevoPtoVta.id).nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(F.ReturnLastNro(F.sucursal_id, F.tipo, F.conciliado, NuevoPtoVta.id), 8)
                    End If


                    F.Update(getConn, gettrn)

                    'Actualizo la factura en libro_diario

                    Dim lstLD As New List(Of libro_diario)
                    Dim lstComprob2 As New List(Of String)
                    lstComprob2.Add(FactClone.nro_factura)

                    ' Ledger rows are found by the old number and the invoice's entity and
                    ' rewritten with the new one, so lookups by voucher number, like the
                    ' instalment matching in PersistirFacturaVenta, find them under the new
                    ' number.
                    lstLD = libro_diario.FillListByComprobantes(lstComprob2, getConn, FactClone.entidad_id)

                    For Each LD In lstLD
                        LD.comprobante = F.nro_factura
                        LD.Update(getConn, gettrn)
                    Next

                    'LOGUEAR FACTURA
                    Dim LOG_fact As New log("ACTUALIZAR PTO VTA", "factura", F.id, "Impresion Factura (" & FactClone.tipo & ")" & FactClone.nro_factura & " -> (" & F.tipo & ")" & F.nro_factura)
                    LOG_fact.setAdicional("pto_vta_id_anterior", FactClone.pto_vta_id)
                    LOG_fact.setAdicional("tipo_anterior", FactClone.tipo)
                    LOG_fact.setAdicional("nro_anterior", FactClone.nro_factura)
                    LOG_fact.setAdicional("fecha_anterior", FactClone.fecha)
                    LOG_fact.Insert(getConn, gettrn)
                    'FIN LOGUEAR FACTURA

                    FNC = Nothing

                    gettrn.Commit()

                Catch ex As Exception
                    ' Only the current invoice's changes are undone; the exception then leaves the
                    ' loop.
                    gettrn.Rollback()
                    Throw New Exception(ex.Message)
                End Try

            Next

            ' Runs after all commits and changes only the in-memory list. The first invoice in
            ' selection order gets a single line priced at the sum of its lines' subtotals.
            If unaSolaLinea Then



                ' First throws when no row was selected. Example: lines with subtotals 100 and 50
                ' become one line with quantity 1 and price 150, described by the
                ' "Texto_factura_una_linea" parameter.
                Dim f As factura = LstF.First()
                Dim N_fl As New factura_linea
                N_fl.descripcion = modEntities.parametro.GetValor("Texto_factura_una_linea", "Productos Libros Varios", "Texto que va a la hora de imprimir las facturas consolidando todas las lineas en una sola")
                N_fl.cantidad = 1
                N_fl.precio = f.lst_FacturaLinea.Sum(Function(x) x.v_Subtotal)
                N_fl.moneda_id = modEntities.ClsEnumerados.Instancia.lst_Moneda.First.id
                f.lst_FacturaLinea.Clear()
                f.lst_FacturaLinea.Add(N_fl)

            End If

            Return LstF
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' factura.getTipoDeFactura gives the types allowed for the company's IVA condition and the
    ''' entity's; First throws if it returns none.
    ''' </summary>
    Private Function SeleccionarTipoComprobante(ByVal entidad As entidad) As String
        Dim TiposComprobante = factura.getTipoDeFactura(modEntities.ClsVariablesSesion.Instancia.Empresa.condicion_iva, entidad.iva).ToList

        Return TiposComprobante.First
    End Function
    ''' <summary>
    ''' For a point of sale served by the electronic invoicing web service, saves the invoices as
    ''' PDF; otherwise loads them, sorted by number, into the pre-printed invoice report and shows
    ''' it in a report viewer form.
    ''' </summary>
    Public Sub ImprimirFacturas(ByVal lstFactura As List(Of factura), ByVal ptoVta As pto_vta, ByVal pathGuardar As String)
        If ptoVta.v_FEWebService Then
            Dim CFE As New modFiscal.ClsFacturaElectronica
            CFE.GuardarPDF(lstFactura, ptoVta)
        Else


            Dim frmRpts As New FrmConsultaReports

            Dim rptFactPer = New rptFacturaPreImpresoBradeBex(ClsVariablesSesion.Instancia)


            rptFactPer.CargarDatos(lstFactura.OrderBy(Function(x) x.nro_factura).ToList())

            frmRpts.ReportViewer1.Report = rptFactPer
            frmRpts.ReportViewer1.RefreshReport()
            frmRpts.Show()
        End If
    End Sub
End Class
