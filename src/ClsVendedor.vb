' Computes a seller's commissions for a period and pays them. CargarListasPagoComision loads the
' seller's invoices, payments and lines, asks pasaCorte whether billing reached the period's cut,
' and fills one list of rows per payment form and, for weekly periods only, one per combo product.
' GenerarOrdenPago turns those rows into a purchase invoice and a payment order in one
' transaction, and ActualizarComisiones stores the rates used as the period's commission links.
' The cut result lives in the shared InfoParaMostrar class, so both must run after a load, and
' every instance sees the latest load's result. AltaVendedorProveedor gives an entity the provider
' record that GenerarOrdenPago later takes from lst_Proveedor.
Imports modEntidad
Imports modEntities
Imports modTesoreria

Public Class ClsVendedor
    Inherits ClsMain

    Private _Factura As factura
    ''' <summary>
    ''' Each property here creates its object on first read. Assigning Nothing therefore resets it,
    ''' and the next read yields a fresh instance. GenerarOrdenPago relies on this to start each
    ''' invoice line clean.
    ''' </summary>
    Public Property Factura() As modEntities.factura
        Get
            If _Factura Is Nothing Then
                _Factura = New modEntities.factura
            End If
            Return _Factura
        End Get
        Set(ByVal value As modEntities.factura)
            _Factura = value
        End Set
    End Property

    Private _OrdenPago As modEntities.orden_pago
    Public Property OrdenPago() As modEntities.orden_pago
        Get
            If _OrdenPago Is Nothing Then
                _OrdenPago = New modEntities.orden_pago
            End If
            Return _OrdenPago
        End Get
        Set(ByVal value As modEntities.orden_pago)
            _OrdenPago = value
        End Set
    End Property

    Private _FacturaLinea As modEntities.factura_linea
    Public Property FacturaLinea() As modEntities.factura_linea
        Get
            If _FacturaLinea Is Nothing Then
                _FacturaLinea = New modEntities.factura_linea
            End If
            Return _FacturaLinea
        End Get
        Set(ByVal value As modEntities.factura_linea)
            _FacturaLinea = value
        End Set
    End Property

    Private _PagoComision As PagoComision
    Public Property PagoComision() As PagoComision
        Get
            If _PagoComision Is Nothing Then
                _PagoComision = New PagoComision
            End If
            Return _PagoComision
        End Get
        Set(ByVal value As PagoComision)
            _PagoComision = value
        End Set
    End Property

    Private _LibroDiario As modEntities.libro_diario
    Public Property LibroDiario() As modEntities.libro_diario
        Get
            If _LibroDiario Is Nothing Then
                _LibroDiario = New modEntities.libro_diario
            End If
            Return _LibroDiario
        End Get
        Set(ByVal value As modEntities.libro_diario)
            _LibroDiario = value
        End Set
    End Property

    Private _LstLibroDiario As List(Of modEntities.libro_diario)
    Public Property LstLibroDiario() As List(Of modEntities.libro_diario)
        Get
            If _LstLibroDiario Is Nothing Then
                _LstLibroDiario = New List(Of modEntities.libro_diario)
            End If
            Return _LstLibroDiario
        End Get
        Set(ByVal value As List(Of modEntities.libro_diario))
            _LstLibroDiario = value
        End Set
    End Property

    Private _LstFormaPagoComision As List(Of PagoComision)
    Public Property LstFormaPagoComision() As List(Of PagoComision)
        Get
            If _LstFormaPagoComision Is Nothing Then
                _LstFormaPagoComision = New List(Of PagoComision)
            End If
            Return _LstFormaPagoComision
        End Get
        Set(ByVal value As List(Of PagoComision))
            _LstFormaPagoComision = value
        End Set
    End Property

    Private _LstComboPagoComision As List(Of PagoComision)
    ''' <summary>
    ''' Reading this after it was set to Nothing gives a new empty list, not Nothing. That is why
    ''' Count and For Each on it work after a non-weekly load.
    ''' </summary>
    Public Property LstComboPagoComision() As List(Of PagoComision)
        Get
            If _LstComboPagoComision Is Nothing Then
                _LstComboPagoComision = New List(Of PagoComision)
            End If
            Return _LstComboPagoComision
        End Get
        Set(ByVal value As List(Of PagoComision))
            _LstComboPagoComision = value
        End Set
    End Property

    ''' <summary>
    ''' Fills LstFormaPagoComision and LstComboPagoComision for the seller's invoices between desde
    ''' and hasta. Amounts are quantity times price minus bonificacion, and refinancing is excluded
    ''' from the base. An invoice paid in parts counts its lines in each payment's group by that
    ''' payment's share of what was paid. Example: a group with 50000 invoiced, of which 10000 is
    ''' refinanced, commissions 40000; at a rate of 5 that gives 2000.
    ''' </summary>
    Public Sub CargarListasPagoComision(desde As Date, hasta As Date, Vendedor As modEntities.entidad, periodo As String)
        Dim VarPeriodo As String = periodo
        Dim lstFacturaVendedor As New List(Of modEntities.factura)
        ' Loads the seller's customer invoices dated from desde to hasta. Every later query is
        ' keyed on these invoice ids.
        lstFacturaVendedor = modEntities.factura.FillListByParameters(modEntities.ClsVariablesSesion.Instancia.getConn, "", desde, hasta, 0, False, "CLIENTE", Vendedor.id)

        Dim lstPago As New List(Of modEntities.pago)
        ' Payments are fetched in one batch for the distinct invoice ids. Invoices with no payment
        ' drop out of the payment-form joins below.
        lstPago = modEntities.pago.FillListByFacturaIds(lstFacturaVendedor.Select(Function(f) f.id).Distinct.ToList, modEntities.ClsVariablesSesion.Instancia.getConn)

        Dim lstFacturaLineaVendedor As New List(Of modEntities.factura_linea)

        lstFacturaLineaVendedor = modEntities.factura_linea.FillListByFacturaIDS(lstFacturaVendedor.Select(Function(f) f.id).Distinct.ToList, modEntities.ClsVariablesSesion.Instancia.getConn)

        Dim lstRefinanciacion As List(Of modEntities.factura_linea) = lstFacturaLineaVendedor.FindAll(Function(x) x.Servicio.tipo = "REFINANCIACION")
        Dim RefinanciacionTotal As Decimal = lstRefinanciacion.Sum(Function(x) (x.cantidad * x.precio) - x.bonificacion)
        ' Sets the shared PasoCorte (and TotalFacturadoMovil) before the rates are chosen. Each
        ' row's rate depends on it, and ActualizarComisiones reads it later.
        InfoParaMostrar.PasoCorte = Me.pasaCorte(VarPeriodo, desde, hasta, Vendedor, lstFacturaLineaVendedor)
        Dim comisionAcumulada As Decimal = 0
        ' When periodo is exactly "SEMANAL", rows below the cut get a fallback rate of 10. Every
        ' other period falls back to 0, so it commissions nothing below the cut.
        If VarPeriodo = "SEMANAL" Then
            comisionAcumulada = 10
        End If

        ' What was paid on each invoice, for each payment's share of its lines.
        Dim pagado = lstPago.GroupBy(Function(q) q.factura_id).ToDictionary(Function(g) g.Key, Function(g) g.Sum(Function(q) q.importe))

        If VarPeriodo.ToUpper = "SEMANAL" Then
            ' The weekly rows join each invoice with each of its payments and each of its
            ' non-combo lines. Combo lines are left out here because they are commissioned
            ' separately in LstComboPagoComision.
            LstFormaPagoComision = (From f In lstFacturaVendedor
                                    Join p In lstPago On f.id Equals p.factura_id
                                    Join fl In lstFacturaLineaVendedor On f.id Equals fl.factura_id
                                    Where Not fl.Producto_stk.v_EsCombo
                                    Let parte = If(pagado(f.id) = 0, 0D, p.importe / pagado(f.id))
                                    Group By p.forma_pago_id, p.PagoCtaCte.cuotas Into Group
                                    Select forma_pago_id = Group.First.p.forma_pago_id,
                                        cantidadCuotas = Group.First.p.PagoCtaCte.cuotas,
                                        NombreFormaPago = Group.First.p.NombreFormaPago & " (" & Group.First.p.PagoCtaCte.cuotas & " cuotas)",
                                        importe = Group.Sum(Function(x) x.parte * ((x.fl.cantidad * x.fl.precio) - x.fl.bonificacion)),
                                        refinanciado = Group.Where(Function(g) g.fl.Servicio.tipo = "REFINANCIACION").Select(Function(g) g.parte * ((g.fl.cantidad * g.fl.precio) - g.fl.bonificacion)).Sum
                                    ).Select(Function(item) New PagoComision With {
                                        .ID = CStr(item.forma_pago_id),
                                        .totalFpago = item.importe,
                                        .totalRefinanciado = item.refinanciado,
                                        .totalAComisionar = item.importe - item.refinanciado,
                                        .descripcion = item.NombreFormaPago,
                                        .comisionPorcentaje = IIf(InfoParaMostrar.PasoCorte, buscarComision(True, item.forma_pago_id, VarPeriodo, item.cantidadCuotas), comisionAcumulada),
                                        .comisionImporte = .totalAComisionar * .comisionPorcentaje / 100
                                        }).OrderBy(Function(x) x.descripcion).ToList
        Else
            ' This branch covers every non-weekly period. It keeps combo lines inside the
            ' payment-form totals and passes no instalment count to buscarComision.
            LstFormaPagoComision = (From f In lstFacturaVendedor
                                    Join p In lstPago On f.id Equals p.factura_id
                                    Join fl In lstFacturaLineaVendedor On f.id Equals fl.factura_id
                                    Let parte = If(pagado(f.id) = 0, 0D, p.importe / pagado(f.id))
                                    Group By p.forma_pago_id, p.PagoCtaCte.cuotas Into Group
                                    Select forma_pago_id = Group.First.p.forma_pago_id,
                                        NombreFormaPago = Group.First.p.NombreFormaPago & " (" & Group.First.p.PagoCtaCte.cuotas & " cuotas)",
                                        importe = Group.Sum(Function(x) x.parte * ((x.fl.cantidad * x.fl.precio) - x.fl.bonificacion)),
                                        refinanciado = Group.Where(Function(g) g.fl.Servicio.tipo = "REFINANCIACION").Select(Function(g) g.parte * ((g.fl.cantidad * g.fl.precio) - g.fl.bonificacion)).Sum
                                    ).Select(Function(item) New PagoComision With {
                                        .ID = CStr(item.forma_pago_id),
                                        .totalFpago = item.importe,
                                        .totalRefinanciado = item.refinanciado,
                                        .totalAComisionar = item.importe - item.refinanciado,
                                        .descripcion = item.NombreFormaPago,
                                        .comisionPorcentaje = IIf(InfoParaMostrar.PasoCorte, buscarComision(True, item.forma_pago_id, VarPeriodo), comisionAcumulada),
                                        .comisionImporte = .totalAComisionar * .comisionPorcentaje / 100
                                        }).OrderBy(Function(x) x.descripcion).ToList
        End If

        If VarPeriodo.ToUpper = "SEMANAL" Then

            ' The invoices and lines are reloaded for the combo list. Their products are then
            ' attached in one batch, so the v_EsCombo filter reads the loaded products.
            lstFacturaVendedor = New List(Of modEntities.factura)
            lstFacturaVendedor = modEntities.factura.FillListByParameters(modEntities.ClsVariablesSesion.Instancia.getConn, "", desde, hasta, 0, False, "CLIENTE", Vendedor.id)

            lstFacturaLineaVendedor = New List(Of modEntities.factura_linea)

            lstFacturaLineaVendedor = modEntities.factura_linea.FillListByFacturaIDS(lstFacturaVendedor.Select(Function(f) f.id).Distinct.ToList, modEntities.ClsVariablesSesion.Instancia.getConn)

            Dim lstProducto As New List(Of modEntities.producto_stk)
            lstProducto = modEntities.producto_stk.FillListByIds(lstFacturaLineaVendedor.Select(Function(l) l.producto_stk_id).Distinct.ToList, modEntities.ClsVariablesSesion.Instancia.getConn)
            For Each li As modEntities.factura_linea In lstFacturaLineaVendedor
                ' A line whose producto_stk_id is not among the loaded products gets Nothing here.
                li.Producto_stk = lstProducto.Find(Function(x) x.id = li.producto_stk_id)
            Next

            ' Combo lines are grouped by product. The label sums the quantities, so lines of 2 and
            ' 3 units of one combo read "(# 5) " plus the first line's description. Combos get no
            ' refinancing deduction, and their rates come from the product table in
            ' buscarComision.
            LstComboPagoComision = (From fl In lstFacturaLineaVendedor
                                    Where fl.Producto_stk.v_EsCombo
                                    Group By producto_id = fl.Producto_stk.producto_id Into Group
                                    Select producto_id = Group.First.Producto_stk.producto_id,
                                        nombreCombo = "(# " & Group.Sum(Function(x) x.cantidad) & ") " & Group.First.descripcion,
                                        importe = Group.Sum(Function(x) (x.cantidad * x.precio) - x.bonificacion)
                                    ).Select(Function(item) New PagoComision With {
                                        .ID = CStr(item.producto_id),
                                        .totalFpago = item.importe,
                                        .totalRefinanciado = 0,
                                        .totalAComisionar = item.importe,
                                        .descripcion = item.nombreCombo,
                                        .comisionPorcentaje = IIf(InfoParaMostrar.PasoCorte, buscarComision(False, item.producto_id, VarPeriodo), comisionAcumulada),
                                        .comisionImporte = .totalAComisionar * .comisionPorcentaje / 100
                                        }).OrderBy(Function(x) x.descripcion).ToList

        Else
            ' Only weekly periods produce combo rows. Later reads still see an empty list because
            ' of the lazy getter.
            LstComboPagoComision = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the period's billing reached its cut, refinancing excluded. It records the
    ''' combined total in InfoParaMostrar.TotalFacturadoMovil regardless of the outcome.
    ''' </summary>
    Private Function pasaCorte(periodo As String, desde As Date, hasta As Date, Vendedor As modEntities.entidad, lstFacturaLineaVendedor As List(Of modEntities.factura_linea)) As Boolean
        Dim lstFacturaLineaVendedorMovil As List(Of modEntities.factura_linea) = lstFacturaLineaVendedor.FindAll(Function(x) x.Servicio.tipo <> "REFINANCIACION")

        Dim totalFacturadoMovil As Decimal = lstFacturaLineaVendedorMovil.Sum(Function(x) (x.cantidad * x.precio) - x.bonificacion)

        Dim totalFacturadoPropio As Decimal = 0
        Dim deposito As New modEntities.deposito
        ' The seller's total is pooled with a partner's only when the seller is linked to exactly
        ' one deposito and that deposito has exactly two entity links. In that case the other
        ' entity's invoices for the same dates are added.
        If Vendedor.lst_DepositoEntidad().Count = 1 Then
            deposito = Vendedor.lst_DepositoEntidad().First().Deposito
            If deposito.lst_DepositoEntidad().Count = 2 Then
                Dim EntidadPropio As New modEntities.entidad
                EntidadPropio = deposito.lst_DepositoEntidad.Where(Function(m) m.entidad_id <> Vendedor.id).Select(Function(m) m.Entidad).ToList.First

                Dim lstFacturaVendedorPropio As List(Of modEntities.factura) = modEntities.factura.FillListByParameters(modEntities.ClsVariablesSesion.Instancia.getConn, "", desde, hasta, 0, False, "CLIENTE", EntidadPropio.id)

                Dim lstFacturaLineaVendedorPropio As List(Of modEntities.factura_linea) = modEntities.factura_linea.FillListByFacturaIDS(lstFacturaVendedorPropio.Select(Function(f) f.id).Distinct.ToList, modEntities.ClsVariablesSesion.Instancia.getConn)

                Dim lstFacturaLineaVendedorPropioMovil As List(Of modEntities.factura_linea) = lstFacturaLineaVendedorPropio.Where(Function(fl) fl.Servicio.tipo <> "REFINANCIACION").ToList

                totalFacturadoPropio = lstFacturaLineaVendedorPropioMovil.Sum(Function(x) (x.cantidad * x.precio) - x.bonificacion)
            End If

        End If
        InfoParaMostrar.TotalFacturadoMovil = totalFacturadoMovil + totalFacturadoPropio

        ' Thresholds are 15000 weekly, 100000 monthly and 780000 yearly. For example, a seller at
        ' 9000 with a partner at 7000 reaches 16000 and passes the weekly cut. Any other period
        ' text returns False.
        Select Case periodo.ToUpper
            Case "SEMANAL"
                Return IIf(totalFacturadoMovil + totalFacturadoPropio >= 15000, True, False)
            Case "MENSUAL"
                Return IIf(totalFacturadoMovil + totalFacturadoPropio >= 100000, True, False)
            Case "ANUAL"
                Return IIf(totalFacturadoMovil + totalFacturadoPropio >= 780000, True, False)
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Weekly rates come from the commission tables, looked up by payment form when forma_pago is
    ''' True and by product otherwise. Monthly is fixed at 2 and yearly at 3. Any other period
    ''' reaches the end without a Return, so the function gives 0.
    ''' </summary>
    Private Function buscarComision(forma_pago As Boolean, ID As Integer, periodo As String, Optional ByVal cuotas As Integer = 0) As Decimal
        Select Case periodo.ToUpper
            Case "SEMANAL"
                If forma_pago Then
                    Dim ls_comision_forma_pago As New List(Of comision_forma_pago)
                    ' The whole comision_forma_pago table is read on each call and filtered in
                    ' memory. The filter compares the stored periodo with the text as passed, not
                    ' upper-cased.
                    ls_comision_forma_pago = modEntities.comision_forma_pago.FillList(MyBase.getConn)
                    If ls_comision_forma_pago.Where(Function(cfp) cfp.forma_pago_id = ID And cfp.Comision.periodo = periodo).ToList.Count <> 0 Then
                        Dim cfpXFp As New comision
                        cfpXFp = ls_comision_forma_pago.Where(Function(cfp) cfp.forma_pago_id = ID And cfp.Comision.periodo = periodo).Select(Function(cfp) cfp.Comision).ToList.First
                        ' For a payment form linked to the commission with id 3, instalment counts
                        ' from 1 to 12 return 13 instead of that commission's own porcentaje.
                        ' Other counts, including the default 0, fall through to the stored rate.
                        If cfpXFp.id = 3 Then
                            If cuotas > 0 And cuotas <= 12 Then
                                Return 13
                            End If
                        End If
                        ' With several matches, the first link found decides the rate. A payment
                        ' form with no link for the period gets 0.
                        Return ls_comision_forma_pago.Where(Function(cfp) cfp.forma_pago_id = ID And cfp.Comision.periodo = periodo).Select(Function(cfp) cfp.Comision).ToList.First.porcentaje

                    Else
                        Return 0
                    End If
                Else
                    Dim ls_comision_producto As New List(Of comision_producto)
                    ls_comision_producto = modEntities.comision_producto.FillList(MyBase.getConn)
                    If ls_comision_producto.Where(Function(cc) cc.producto_id = ID And cc.Comision.periodo = periodo).ToList.Count <> 0 Then

                        ' Combos follow the same rule: the first product link for the period gives
                        ' the rate, and none gives 0.
                        Return ls_comision_producto.Where(Function(cc) cc.producto_id = ID And cc.Comision.periodo = periodo).Select(Function(cc) cc.Comision).ToList.First.porcentaje
                    Else
                        Return 0
                    End If
                End If
            Case "MENSUAL"
                Return 2
            Case "ANUAL"
                Return 3
        End Select
    End Function

    Public Sub AltaVendedorProveedor(Entidad As entidad)
        IniciarTrn()
        Try
            Dim ClsEntidades As New modEntidad.ClsEntidades
            ClsEntidades.Entidad = Entidad
            ClsEntidades.Proveedor.EstadoFila = "N"c
            ClsEntidades.Proveedor.razon_social = Entidad.ApeyNom
            ' The legajo is the document number with its dots removed, so "12.345.678" becomes
            ' "12345678".
            ClsEntidades.Proveedor.legajo = Entidad.nro_documento.ToString.Replace(".", "")
            ClsEntidades.UpdateProveedor()
            ' The new provider is appended to the entity's list. GenerarOrdenPago reads
            ' lst_Proveedor.First as the payee.
            Entidad.lst_Proveedor.Add(ClsEntidades.Proveedor)
            MyBase.gettrn.Commit()
        Catch ex As Exception
            ' The error is rethrown, so the caller can tell a failed registration from a
            ' successful one.
            MyBase.gettrn.Rollback()
            Throw
        End Try
    End Sub

    Public Sub GenerarOrdenPago(Vendedor As usuario, totalPago As Decimal)

        IniciarTrn()
        Try
            ' The combo rows collapse into a single invoice line priced at the sum of their
            ' commission amounts. Its label shows only the first combo's rate.
            If LstComboPagoComision.Count > 0 Then
                Dim concepto_servicio_compra_maquinas As New servicio
                ' Requires a service of tipo "FACTURA,COMISION" applicable to "PROVEEDOR". If none
                ' exists, reading its detalle throws, and the transaction is rolled back.
                concepto_servicio_compra_maquinas = modEntities.ClsEnumerados.Instancia.lstServicio.Find(Function(x) x.tipo = "FACTURA,COMISION" And x.aplicable = "PROVEEDOR")
                Me.FacturaLinea = Nothing
                With Me.FacturaLinea
                    .descripcion = concepto_servicio_compra_maquinas.detalle & " (" & LstComboPagoComision.First.comisionPorcentaje & "%)"
                    .precio = LstComboPagoComision.Sum(Function(x) x.comisionImporte)
                    .cantidad = 1
                    .servicio_id = concepto_servicio_compra_maquinas.id
                End With
                Factura.lst_FacturaLinea.Add(FacturaLinea)
            End If
            ' Only payment-form rows with a positive commission become lines. Each one needs a
            ' service whose observacion holds the payment form's ID, or reading .id throws.
            For Each CPC In LstFormaPagoComision.FindAll(Function(x) x.comisionImporte > 0)
                Me.FacturaLinea = Nothing
                With Me.FacturaLinea
                    .servicio_id = modEntities.ClsEnumerados.Instancia.lstServicio.Find(Function(x) x.observacion = CPC.ID.ToString).id
                    .descripcion = CPC.descripcion & " (" & CPC.comisionPorcentaje & "%)"
                    .precio = CPC.comisionImporte
                    .cantidad = 1
                    Factura.lst_FacturaLinea.Add(FacturaLinea)
                End With
            Next
            With Me.Factura
                .EstadoFila = "N"c
                .entidad_id = Vendedor.entidad_id
                .sucursal_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.id
                .usuario_id = modEntities.ClsVariablesSesion.Instancia.Usuario.id
                .tipo = "B" 'NECESITAMOS QUE SEA UNA COMPRA Y QUE ME BORRE LBD Y CTASaPAGAR
                .tipo_factura = "COMPRA"
                .conciliado = True
                ' The invoice number joins the branch number and ReturnLastNroEntidad with a
                ' hyphen, using widths 4 and 8 passed to CerosAIzq.
                .nro_factura = modFunciones.FuncUtiles.CerosAIzq(modEntities.ClsVariablesSesion.Instancia.Sucursal.nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(Factura.ReturnLastNroEntidad, 8)
                .fecha = FechaHoy
                Dim ClsFacturaCompra As New modCompras.ClsFacturaCompraCantidad
                ClsFacturaCompra.Factura = Me.Factura
                ClsFacturaCompra.PersistirFacturaCompra(False)
                ' The persisted invoice replaces Me.Factura, so v_TotalFactura and nro_factura
                ' below come from what was stored.
                Me.Factura = ClsFacturaCompra.Factura
            End With
            Dim ClsPagosProveedores As New modTesoreria.ClsPagosProveedores

            ClsPagosProveedores.FillCuentasApagar(Vendedor.Entidad.lst_Proveedor.First, FechaHoy.AddYears(1))

            ' The payable entries are fetched after the invoice is persisted. The entries for this
            ' invoice are then picked out by matching comprobante to its number.
            ClsPagosProveedores.lstLibroDiarioSeleccionados = ClsPagosProveedores.lstLibroDiario.FindAll(Function(x) x.comprobante = Factura.nro_factura)


            ' The order pays totalPago, not the invoice total. With an invoice of 2000, paying
            ' 2500 adds an advance entry for 500 on the proveedor ANTICIPO account. Paying 1500
            ' instead lowers the first selected entry's haber to 1500. If no entry matched, First
            ' throws and everything rolls back.
            If totalPago > Factura.v_TotalFactura Then
                Dim LD_AnticipoPorLiquidacion As New libro_diario
                With LD_AnticipoPorLiquidacion
                    .comprobante = "Anticipo por liquidacion de comisión"
                    .haber = totalPago - Factura.v_TotalFactura
                    .vencimiento = FechaHoy
                    Dim cta_efectivo As New modEntities.cuenta
                    cta_efectivo = modEntities.ClsEnumerados.Instancia.Formas_Pago.Where(Function(fp) fp.tipo = "ANTICIPO" And fp.aplicable.ToUpper.Contains("PROVEEDOR")).Select(Function(fp) fp.Cuenta).First
                    .cuenta_id = cta_efectivo.id
                    .moneda_id = cta_efectivo.moneda_id
                    .conciliado = True
                End With
                ClsPagosProveedores.lstLibroDiarioSeleccionados.Add(LD_AnticipoPorLiquidacion)
            ElseIf totalPago < Factura.v_TotalFactura Then
                ClsPagosProveedores.lstLibroDiarioSeleccionados.First.haber = totalPago
            End If


            With ClsPagosProveedores.OrdenPago
                .proveedor_id = Vendedor.Entidad.lst_Proveedor.First.id
                .Proveedor = Vendedor.Entidad.lst_Proveedor.First
                ' The order number comes from ReturnLastNro, formatted by CerosAIzq with width 8.
                .nro_orden = modFunciones.FuncUtiles.CerosAIzq(ClsPagosProveedores.OrdenPago.ReturnLastNro, 8, 0)
                .fechahora = FechaHoy
            End With
            ClsPagosProveedores.PresistirOrdenPago(False)
            Me.OrdenPago = ClsPagosProveedores.OrdenPago


            MyBase.gettrn.Commit()
        Catch ex As Exception
            MyBase.gettrn.Rollback()
            ' After the rollback, the caller gets a new exception that carries only the original
            ' message.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the rates paid as the period's commissions: each payment form and each combo gets
    ''' the commission of that period and rate (created when there is none). Below the cut the
    ''' rates paid are the fallback, not the period's, and nothing is kept.
    ''' </summary>
    Public Sub ActualizarComisiones(periodo As String)
        ' Without the cut, the lists hold fallback rates, so nothing is written and no transaction
        ' is opened.
        If Not InfoParaMostrar.PasoCorte Then Exit Sub
        IniciarTrn()
        Try
            Dim comisiones = EntidadBase.ListaSQL(Of comision)(getConn, "SELECT * FROM comision WHERE periodo=@p0", periodo)
            ' Finds the period's commission with the given porcentaje or inserts one inside the
            ' transaction. It also caches each insert so later rows reuse it; a weekly rate of 13
            ' with no match creates "SEMANAL 13%".
            Dim ComisionDe = Function(porcentaje As Decimal) As comision
                                 Dim c = comisiones.Find(Function(x) x.porcentaje = porcentaje)
                                 If c Is Nothing Then
                                     c = New comision With {.periodo = periodo, .porcentaje = porcentaje, .descripcion = periodo & " " & porcentaje & "%"}
                                     c.Insert(getConn, gettrn)
                                     comisiones.Add(c)
                                 End If
                                 Return c
                             End Function
            For Each fp In LstFormaPagoComision
                Dim c = ComisionDe(fp.comisionPorcentaje)
                ' The link table is reread for each row. Rows sharing a payment form ID update the
                ' same link, so the last one processed sets its commission.
                Dim cfp = comision_forma_pago.FillList(getConn).Find(Function(x) x.forma_pago_id = CInt(fp.ID) And x.Comision.periodo = periodo)
                If cfp Is Nothing Then cfp = New comision_forma_pago With {.forma_pago_id = CInt(fp.ID)}
                cfp.comision_id = c.id
                cfp.InsertUpdate(getConn, gettrn)
            Next
            ' After a non-weekly load this list is empty, so only payment-form links are written.
            For Each pr In LstComboPagoComision
                Dim c = ComisionDe(pr.comisionPorcentaje)
                Dim cp = comision_producto.FillList(getConn).Find(Function(x) x.producto_id = CInt(pr.ID) And x.Comision.periodo = periodo)
                If cp Is Nothing Then cp = New comision_producto With {.producto_id = CInt(pr.ID)}
                cp.comision_id = c.id
                cp.InsertUpdate(getConn, gettrn)
            Next
            gettrn.Commit()
        Catch ex As Exception
            gettrn.Rollback()
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' These values are Shared, so they belong to the process rather than to a ClsVendedor
    ''' instance. Each load overwrites them for all callers, and ActualizarComisiones and the rates
    ''' read whatever the latest load left.
    ''' </summary>
    Public Class InfoParaMostrar
        Public Shared Property TotalFacturadoMovil As Decimal
        Public Shared Property PasoCorte As Boolean
    End Class
End Class
