Imports modEntities

Namespace Global.modVentas
    ''' <summary>
    ''' The accounting of sales vouchers. The entry of a voucher, in one currency, debits what
    ''' it was paid with and credits what was sold:
    ''' - in pesos (moneda 1): each payment in pesos is debited to its payment form's account
    '''   (a current-account payment once per instalment, with its due date; a card payment on
    '''   the day the card pays, on its card's account), a payment in another currency is debited in pesos to the
    '''   exchange account; each line is credited (net of VAT on reconciled vouchers) to its
    '''   service's account, to the journal account of the advance it uses up, or to the sales
    '''   account; the VAT goes to the VAT account and the financing interest to the interest
    '''   account;
    ''' - in another currency: its payments are debited in that currency and the exchange
    '''   account is credited with them.
    ''' So each currency's entry balances (debe = haber) when the payments match the total.
    ''' Negative amounts (credit notes) go to the other side. Accounts not on a payment form or
    ''' a service come from the parametros below.
    ''' </summary>
    Public Class ClsVentaContable

        Public Const PARAM_CUENTA_VENTAS As String = "CUENTA VENTAS"
        Public Const PARAM_CUENTA_IVA As String = "CUENTA IVA VENTAS"
        Public Const PARAM_CUENTA_INTERESES As String = "CUENTA INTERESES VENTAS"
        Public Const PARAM_CUENTA_CAMBIO As String = "CUENTA CAMBIO MONEDA"

        ''' <summary>The account an accounting parametro names (0 when it is not set).</summary>
        Public Shared Function CuentaParametro(ByVal nombre As String) As Integer
            Return CInt(Val(parametro.GetValor(nombre, "0", "Cuenta contable (id de cuenta) para los asientos de venta", ClsEnumerados.Acceso.Administrador, "CONTABLE")))
        End Function

        ''' <summary>Posts the entry of a voucher in one currency (see the class) under the voucher's process.</summary>
        Public Shared Sub VentaContable(ByVal fac As factura, ByVal mon As moneda, ByVal sesion As ClsVariablesSesion)
            Dim lineas = AsientoVenta(fac, mon)
            If lineas.Count > 0 Then libro_diario.AsientoContable(lineas, sesion.getConn, sesion.getTrn)
        End Sub

        ''' <summary>The lines of a voucher's entry in one currency, not stored.</summary>
        Public Shared Function AsientoVenta(ByVal fac As factura, ByVal mon As moneda) As List(Of libro_diario)
            Dim l As New List(Of libro_diario)
            Dim Agregar = Function(cuenta_id As Integer, importe As Decimal, debe As Boolean, vencimiento As Date) As libro_diario
                              If importe < 0 Then
                                  importe = -importe
                                  debe = Not debe
                              End If
                              Dim ld As New libro_diario(cuenta_id, If(debe, importe, 0D), If(debe, 0D, importe), fac.conciliado,
                                                         If(vencimiento = Date.MinValue, fac.fecha, vencimiento), fac.proceso_id, fac.entidad_id, mon.id, True)
                              ld.comprobante = fac.nro_factura
                              If importe <> 0 Then l.Add(ld)
                              Return ld
                          End Function
            Dim cambio = CuentaParametro(PARAM_CUENTA_CAMBIO)
            Dim pagos = fac.lst_Pago.Where(Function(p) p.importe <> 0).ToList
            If mon.id <= 1 Then
                For Each p In pagos
                    If p.Forma_pago.moneda_id > 1 Then
                        Agregar(cambio, p.ImportePesos, True, fac.fecha)
                    ElseIf p.Forma_pago.tipo = "CTA CTE" Then
                        Dim cuotas = Math.Max(1, p.PagoCtaCte.cuotas)
                        Dim vto = If(p.PagoCtaCte.vencimiento = Date.MinValue, fac.fecha, p.PagoCtaCte.vencimiento)
                        For i = 1 To cuotas
                            Dim ld = Agregar(p.Forma_pago.cuenta_id, If(i = 1, p.PrimerCuota, p.v_importe_cuota), True, vto.AddMonths(i - 1))
                            ld.cuota = i
                            ld.cuotas = cuotas
                        Next
                    ElseIf p.Forma_pago.tipo.ToUpper.Contains("TARJETA") Then
                        ' The coupon is collected on its card's account (the payment form's when it has none).
                        Dim cuentaTarjeta = p.PagoTarjeta.Tarjeta_Cobro.Tarjeta.cuenta_id
                        Dim ld = Agregar(If(cuentaTarjeta > 0, cuentaTarjeta, p.Forma_pago.cuenta_id), p.v_total, True, p.PagoTarjeta.FechadeCobro)
                        ld.cuotas = Math.Max(1, p.PagoTarjeta.cuotas)
                    Else
                        Agregar(p.Forma_pago.cuenta_id, p.v_total, True, fac.fecha)
                    End If
                Next
                Dim ventas = CuentaParametro(PARAM_CUENTA_VENTAS)
                Dim ctaIva = CuentaParametro(PARAM_CUENTA_IVA)
                For Each fl In fac.lst_FacturaLinea.Where(Function(x) x.EstadoFila <> "D")
                    Dim subtotal = fl.v_Subtotal
                    Dim iva = If(fac.conciliado, fl.vImporteIva, 0D)
                    Dim cuenta = ventas
                    If fl.v_LibroDiario.id > 0 AndAlso fl.v_LibroDiario.cuenta_id > 0 Then
                        cuenta = fl.v_LibroDiario.cuenta_id
                    ElseIf fl.servicio_id > 0 AndAlso fl.Servicio.cuenta_id > 0 Then
                        cuenta = fl.Servicio.cuenta_id
                    ElseIf fl.gasto_tipo_id > 0 Then
                        Dim g = EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT cuenta_id FROM gasto_tipo WHERE id=@p0", fl.gasto_tipo_id)
                        If g IsNot Nothing AndAlso CInt(g) > 0 Then cuenta = CInt(g)
                    End If
                    Dim ld = Agregar(cuenta, subtotal - iva, False, fac.fecha)
                    If fl.v_LibroDiario.id > 0 Then ld.comprobante = fl.v_LibroDiario.comprobante
                    If iva <> 0 Then Agregar(ctaIva, iva, False, fac.fecha)
                Next
                Dim interes = pagos.Where(Function(p) p.Forma_pago.moneda_id <= 1).Sum(Function(p) p.v_Interes)
                If interes <> 0 Then Agregar(CuentaParametro(PARAM_CUENTA_INTERESES), interes, False, fac.fecha)
            Else
                Dim total As Decimal = 0
                For Each p In pagos.Where(Function(x) x.Forma_pago.moneda_id = mon.id)
                    Agregar(p.Forma_pago.cuenta_id, p.importe, True, fac.fecha)
                    total += p.importe
                Next
                If total <> 0 Then Agregar(cambio, total, False, fac.fecha)
            End If
            Return l
        End Function

        ''' <summary>
        ''' The credit a customer has in favour on the current accounts (reconciled or not, as
        ''' asked): for each document whose current-account balance is a credit, a payment of its
        ''' current-account form for that amount.
        ''' </summary>
        Public Shared Function getSaldosAFavorCliente(ByVal sesion As ClsVariablesSesion, ByVal cli As cliente, ByVal conciliado As Boolean) As List(Of pago)
            Dim l As New List(Of pago)
            Dim filas = EntidadBase.LeerSQL(sesion.getConn, "SELECT l.comprobante, fp.id AS forma_pago_id, SUM(l.haber) - SUM(l.debe) AS saldo FROM libro_diario l " &
                                            "JOIN (SELECT cuenta_id, MIN(id) AS id FROM forma_pago WHERE tipo='CTA CTE' GROUP BY cuenta_id) fp ON fp.cuenta_id=l.cuenta_id " &
                                            "WHERE l.entidad_id=@p0 AND l.conciliado=@p1 GROUP BY l.comprobante, fp.id HAVING SUM(l.haber) - SUM(l.debe) > 0.005",
                                            cli.entidad_id, conciliado)
            For Each f In filas
                l.Add(New pago With {.forma_pago_id = CInt(f("forma_pago_id")), .importe = CDec(f("saldo"))})
            Next
            Return l
        End Function
    End Class
End Namespace
