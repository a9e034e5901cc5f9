' Sets up the sales invoice form's working object `Cls` from one of five sources: a prefactura, a
' bare client, an orden, an existing invoice turned into a credit note, or an existing invoice
' opened only to record payments. Every constructor calls InitializeComponent first, because later
' steps touch controls such as dgvLineas and btnGuardar. The prefactura and credit-note paths
' rebuild `Cls.Factura.lst_FacturaLinea` line by line, filtering and adjusting each line. The
' fields below hold per-form state, such as payments-only mode, customer and rounding flags, and
' deposit permissions.
Imports modEntities

Partial Public Class FrmFacturaCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the invoice being built or edited; each constructor fills Cls.Factura or Cls.Orden.
    ''' </summary>
    Protected Cls As New ClsFacturaVta
    Dim bgsPagos As New BindingSource
    Dim ClsCob As New modTesoreria.ClsCobranzas
    Dim ClienteMayorista As Boolean = False
    Dim Redondeo As Boolean = False
    ''' <summary>
    ''' Set to True only by the constructor that takes just a factura.
    ''' </summary>
    Dim soloPagos As Boolean = False
    Friend WithEvents DlgVerAgrupacion As New modStock.DlgProductoStkDetalle(True, 0, False)
    Protected cerrarPantalla As Boolean = False
    Dim filtrarPermisoDeposito As Boolean = False
    ''' <summary>
    ''' Defaults to SoloLecturaEscritura with filtering off; none of these constructors change
    ''' either value.
    ''' </summary>
    Dim permisoDeposito As ClsEnumerados.PermisoDeposito = ClsEnumerados.PermisoDeposito.SoloLecturaEscritura

    ''' <summary>
    ''' Creates a new VENTA invoice from a prefactura, copying its header, lines and payments;
    ''' throws when the DEPOSITO RESERVADOS parameter resolves to 0 for the session branch.
    ''' </summary>
    Public Sub New(ByVal prefactura As prefactura, conciliado As Boolean)
        InitializeComponent()

        dgvLineas.Columns(colDepositoOriginal.Index).Visible = True

        With Cls.Factura
            .EstadoFila = "N"
            .tipo_factura = "VENTA"
            .Cliente = prefactura.Cliente
            .Entidad = prefactura.Cliente.Entidad
            .entidad_id = prefactura.Cliente.id
            .Prefactura = prefactura
            .prefactura_id = prefactura.id
            .Usuario = prefactura.Usuario
            .usuario_id = prefactura.usuario_id
            .Comunicacion_linea = prefactura.Comunicacion_linea
            .comunicacion_linea_id = prefactura.comunicacion_linea_id
            .conciliado = conciliado '0 | 1
            .Sucursal = ClsVariablesSesion.Instancia.Sucursal
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            .ticket_proforma = prefactura.ticket_proforma
            .adicionales = prefactura.adicionales
            .observacion = prefactura.observaciones
            'vuelco las lineas que vienen de la prefactura
            For Each VNPLinea As prefactura_linea In prefactura.lst_PrefacturaLinea
                Dim fac_linea As New factura_linea
                fac_linea.vNPPrefacturaLinea = VNPLinea
                If VNPLinea.producto_stk_id > 0 Then
                    ' A stock line whose item fails isStock(0) is only recorded in
                    ' lst_ProductosQueNoSeCargaron; the line itself is still copied below.
                    If Not VNPLinea.Producto_stk.isStock(0) Then
                        Cls.lst_ProductosQueNoSeCargaron.Add(VNPLinea.Producto_stk.Producto)
                    End If
                End If

                fac_linea.producto_id = VNPLinea.producto_id
                fac_linea.Producto = VNPLinea.Producto
                fac_linea.producto_stk_id = VNPLinea.producto_stk_id
                fac_linea.Producto_stk = VNPLinea.Producto_stk
                ' Read once per line, with a default of "0", so an unconfigured branch throws on
                ' the first line; a value of "12" would give v_deposito_id 12.
                Dim v_deposito As String = parametro.GetValor("DEPOSITO RESERVADOS", "0", "Identificador del depósito donde se colocan los productos de stock reservados por una prefactura.", ClsVariablesSesion.Instancia.Sucursal.id, modEntities.ClsEnumerados.Acceso.Interno, "VENTA")
                If CDbl(v_deposito) = 0 Then
                    Throw New Exception("No está configurado el parámetro 'DEPOSITO RESERVADOS' para esta sucursal.")
                Else
                    fac_linea.v_deposito_id = CInt(v_deposito)
                End If

                fac_linea.deposito_id = VNPLinea.deposito_id
                fac_linea.Deposito = VNPLinea.Deposito
                fac_linea.servicio_id = VNPLinea.servicio_id
                fac_linea.promocion_linea_id = VNPLinea.promocion_linea_id
                fac_linea.orden_id = VNPLinea.orden_id

                ' For a line tied to an orden, loads the ledger entry and its remaining
                ' installment balance; a positive first balance keeps the entry, otherwise the
                ' orden, servicio and stock ids are cleared so the line survives the filter below
                ' only if producto_id > 0.
                If VNPLinea.orden_id > 0 Then
                    Dim Orden As New libro_diario
                    Orden.FillBylibro_diario(VNPLinea.orden_id, ClsVariablesSesion.Instancia.getConn)
                    Dim lstCuota As New List(Of libro_diario)
                    lstCuota = libro_diario.FillSaldoCuotaByComprobanteCuota(Orden.entidad_id, Orden.comprobante, Orden.cuenta_id, Orden.cuota)
                    If lstCuota IsNot Nothing AndAlso lstCuota.First.v_Importe > 0 Then
                        fac_linea.libro_diario_tmp = Orden
                    Else
                        fac_linea.orden_id = 0
                        fac_linea.servicio_id = 0
                        fac_linea.producto_stk_id = 0
                    End If
                End If

                fac_linea.precio = VNPLinea.precio
                fac_linea.moneda_id = 1
                fac_linea.cantidad = VNPLinea.cantidad
                fac_linea.descripcion = VNPLinea.descripcion
                fac_linea.bonificacion = VNPLinea.bonificacion
                fac_linea.cod_bar = VNPLinea.cod_bar

                ' VAT is set only for conciliated invoices: stock products recompute it through
                ' ObtenerIVA, other lines keep the prefactura's iva, and unconciliated lines get
                ' 0.
                If conciliado Then
                    If VNPLinea.producto_stk_id > 0 Then
                        fac_linea.iva = VNPLinea.Producto_stk.Producto.ObtenerIVA(VNPLinea.Producto_stk.Producto.lstProductoCalculo, True, 0, Date.MinValue, 0, 0)
                    Else
                        fac_linea.iva = VNPLinea.iva
                    End If
                Else
                    fac_linea.iva = 0
                End If
                fac_linea.prefactura_linea_id = VNPLinea.id
                ' Lines with none of the four ids above zero are dropped, e.g. a text-only line
                ' with every id at 0.
                If (fac_linea.producto_stk_id > 0 Or fac_linea.servicio_id > 0 Or fac_linea.orden_id > 0 Or fac_linea.producto_id > 0) Then
                    .lst_FacturaLinea.Add(fac_linea)
                End If
            Next
            'vuelco los pagos 
            For Each preP As prefactura_pago In prefactura.lst_PrefacturaPago
                Dim pagoPresupuesto As New pago
                pagoPresupuesto.importe = preP.importe
                pagoPresupuesto.forma_pago_id = preP.forma_pago_id
                pagoPresupuesto.Factura = Cls.Factura
                .lst_Pago.Add(pagoPresupuesto)
                If preP.PrePagoTarjeta.id > 0 Then 'si es pago con tarjeta le copio los datos de prepagotarjeta
                    With pagoPresupuesto.PagoTarjeta
                        .cuotas = preP.PrePagoTarjeta.cuotas
                        .cupon = preP.PrePagoTarjeta.cupon
                        .lote = preP.PrePagoTarjeta.lote
                        .fecha = preP.PrePagoTarjeta.fecha
                        .vencimiento = preP.PrePagoTarjeta.vencimiento
                        .controlado = preP.PrePagoTarjeta.controlado
                        .porcentaje_comercio = preP.PrePagoTarjeta.porcentaje_comercio
                        .porcentaje_banco = preP.PrePagoTarjeta.porcentaje_banco
                        .porcentaje_tarjeta = preP.PrePagoTarjeta.porcentaje_tarjeta
                        .tope_cliente = preP.PrePagoTarjeta.tope_cliente
                        .lote_id = preP.PrePagoTarjeta.lote_id
                        .tarjeta_cobro_id = preP.PrePagoTarjeta.tarjeta_cobro_id
                        .tarjeta_banco_id = preP.PrePagoTarjeta.tarjeta_banco_id
                        .tarjeta_promocion_id = preP.PrePagoTarjeta.tarjeta_promocion_id
                    End With
                End If
                If preP.PreCheque.id > 0 Then 'si es pago con cheque le copio los datos del precheque
                    With pagoPresupuesto.ChequeMovimiento.Cheque
                        .importe = preP.PreCheque.importe
                        .banco = preP.PreCheque.banco
                        .fecha_emision = preP.PreCheque.fecha_emision
                        .nro_cheque = preP.PreCheque.nro_cheque
                        .pertenece = preP.PreCheque.pertenece
                        .vencimiento = preP.PreCheque.vencimiento
                    End With
                End If
                If preP.PrepagoCtacte.id > 0 Then
                    With pagoPresupuesto.PagoCtaCte
                        .cuotas = preP.PrepagoCtacte.cuotas
                        .interes = preP.PrepagoCtacte.interes
                        .vencimiento = preP.PrepagoCtacte.vencimiento
                        .pago_id = preP.id
                    End With
                End If
            Next
        End With
        ' The location button shows only when USUARIO_SIUT returns something other than its
        ' default.
        btnUbicacion.Visible = parametro.GetValor("USUARIO_SIUT", "", "Nombre de usuario del Siut") <> ""
    End Sub

    ''' <summary>
    ''' Starts an empty VENTA invoice of tipo "B" for the given client and session branch, with no
    ''' lines or payments.
    ''' </summary>
    Public Sub New(ByVal Cli As cliente, conciliado As Boolean, Optional com As comunicacion = Nothing)
        InitializeComponent()
        With Cls.Factura
            .EstadoFila = "N"
            .tipo_factura = "VENTA"
            .Cliente = Cli
            .Entidad = Cli.Entidad
            .entidad_id = Cli.id
            .conciliado = conciliado '0 | 1
            .Sucursal = modEntities.ClsVariablesSesion.Instancia.Sucursal
            .sucursal_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.id
            .tipo = "B"
        End With
    End Sub

    ''' <summary>
    ''' The orden is stored in Cls before CargarFactura is called with the conciliado flag.
    ''' </summary>
    Public Sub New(ord As orden, conciliado As Boolean)
        InitializeComponent()
        Cls.Orden = ord
        Cls.CargarFactura(conciliado)
    End Sub

    ''' <summary>
    ''' Turns an existing invoice into a credit note: a clone is kept as FacturaDeNota, the row is
    ''' marked "U", and the extra data and electronic-invoice request and response are cleared. The
    ''' line list is then rebuilt from returnable lines only, with negated, prorated amounts; a
    ''' Nothing conciliado keeps the invoice's own flag.
    ''' </summary>
    Public Sub New(fac As factura, conciliado As Boolean?)
        InitializeComponent()
        Cls.Factura = fac
        ' Cloned before any change below, so the clone keeps the original lines and amounts.
        Cls.FacturaDeNota = fac.Clone
        With Cls.Factura
            .id = fac.id
            .EstadoFila = "U"
            .tipo_factura = "NOTA DE CREDITO"
            .Comunicacion_linea.observaciones = .nro_factura
            .adicionales = New Dictionary(Of String, String)
            .fe_request = ""
            .fe_response = ""
            ' The lines are copied out first because the loop clears and refills the same
            ' lst_FacturaLinea; enumerating it while adding would throw InvalidOperationException.
            Dim lstAuxDevolucion As New List(Of factura_linea)
            lstAuxDevolucion.AddRange(.lst_FacturaLinea)
            ' The user is asked once, before the loop, about lines with pending deliveries.
            Dim EliminarLineasConEntrega As Boolean = PreguntarLineasConEntrega(lstAuxDevolucion)
            .lst_FacturaLinea.Clear()
            For Each Linea As factura_linea In lstAuxDevolucion
                If Cls.LineaDisponibleParaDevolucion(Linea, False, False, True) Then 'la linea cumple las condiciones para ser devuelta
                    ' Skips a line with a later delivery when the user chose to keep such lines,
                    ' no delivery line has an empty active-pickup list, and nothing is still
                    ' pending delivery.
                    If Linea.vTieneEntregaPosterior AndAlso Not EliminarLineasConEntrega AndAlso Not Linea.lst_OrdenEntregaLinea.Exists(Function(x) x.lstOrdenEntregaRetiroLineaActivas IsNot Nothing AndAlso x.lstOrdenEntregaRetiroLineaActivas.Count = 0) AndAlso Not Linea.lst_OrdenEntregaLinea.Sum(Function(x) x.v_CantidadPendienteEntrega) > 0 Then
                        Continue For
                    End If
                    Dim dblRemanente As Integer = Linea.v_CantidadRemanente
                    Dim dblRemity As Decimal = CType(dblRemanente, Decimal)
                    ' Quantity to return is the remaining quantity minus non-annulled remito
                    ' quantities, e.g. remanente 5 with 2 already remitted gives 3; a result of 0
                    ' skips the line.
                    Dim CantARemitir As Integer = CType((dblRemity - (Linea.lst_Remito_Linea.FindAll(Function(x) Not x.vEstaAnulada).Sum(Function(x) x.cantidad))), Integer)
                    If CantARemitir = 0 Then Continue For
                    Linea.Factura = Cls.Factura
                    With Linea
                        'lo vuelvo negativo a la linea
                        .precio = .precio * -1
                        'saco promocion
                        Dim dblPorcPromocion = .bonificacion / .cantidad * CantARemitir
                        .bonificacion = dblPorcPromocion * -1
                        .setAdicional(factura_linea.vNombreAdicPorcPromocion, 0)
                        'saco financiado
                        Dim dblimpFinanciado = (.vAdicImporteFinanciado / .cantidad) * CantARemitir
                        .setAdicional(factura_linea.vNombreAdicImporteFinanciado, dblimpFinanciado * -1)
                        ' With the default "1", interest is prorated and negated; any other value
                        ' zeroes both the interest and its percentage extra.
                        If "1" = parametro.GetValor("NC DEVUELVE INTERESES CTA CTE", "1", "", modEntities.ClsEnumerados.Acceso.Interno, "CONTABLE,VENTA") Then
                            Dim dblInteres = (.interes / .cantidad) * CantARemitir
                            .interes = dblInteres * -1
                        Else
                            .interes = 0
                            .setAdicional(factura_linea.vNombreAdicPorcInteres, 0)
                        End If
                        .cantidad = CantARemitir
                        ' .Factura is Cls.Factura, assigned above, so the adjusted line goes back
                        ' into the rebuilt list.
                        .Factura.lst_FacturaLinea.Add(Linea)
                    End With
                End If
            Next
            If conciliado IsNot Nothing Then
                .conciliado = conciliado.Value
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens an existing invoice in payments-only mode: the data, product and line group boxes are
    ''' disabled, and Save is rewired from tsbGuardar_Click to btnGuardarSoloPagos_Click.
    ''' </summary>
    Public Sub New(factura As factura)
        InitializeComponent()
        soloPagos = True
        Cls.Factura = factura
        gbxDatosFactura.Enabled = False
        gbxProdPed.Enabled = False
        gbxLineas.Enabled = False
        ' RemoveHandler does nothing if that handler was not attached, so the swap is harmless
        ' either way.
        RemoveHandler btnGuardar.Click, AddressOf tsbGuardar_Click
        AddHandler btnGuardar.Click, AddressOf btnGuardarSoloPagos_Click

        dgvLineas.Columns(colDepositoOriginal.Index).Visible = True
    End Sub

End Class
