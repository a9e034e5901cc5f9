Imports MySql.Data.MySqlClient
Imports modEntities

Namespace Global.modVentas
    ''' <summary>
    ''' The sales-voucher work that the invoice, pre-invoice, note and customer screens share:
    ''' the voucher being edited (Factura) with its current line and payment, the pre-invoice it
    ''' may come from, and what saves, prints, voids, deletes and re-posts a voucher. Writes go
    ''' through the session's connection and transaction (getConn / gettrn); the callers open,
    ''' commit or roll back the transaction.
    ''' </summary>
    Public Class ClsFacturaVta
        Inherits ClsMain

#Region "Propiedades"
        Private _Factura As factura
        ''' <summary>The voucher being edited; a new empty one when none is set.</summary>
        Public Property Factura As factura
            Get
                If _Factura Is Nothing Then _Factura = New factura
                Return _Factura
            End Get
            Set(value As factura)
                _Factura = value
            End Set
        End Property

        Private _FacturaLinea As factura_linea
        Public Property FacturaLinea As factura_linea
            Get
                If _FacturaLinea Is Nothing Then _FacturaLinea = New factura_linea
                Return _FacturaLinea
            End Get
            Set(value As factura_linea)
                _FacturaLinea = value
            End Set
        End Property

        Private _Pago As pago
        Public Property Pago As pago
            Get
                If _Pago Is Nothing Then _Pago = New pago
                Return _Pago
            End Get
            Set(value As pago)
                _Pago = value
            End Set
        End Property

        Private _Prefactura As prefactura
        Public Property Prefactura As prefactura
            Get
                If _Prefactura Is Nothing Then _Prefactura = New prefactura
                Return _Prefactura
            End Get
            Set(value As prefactura)
                _Prefactura = value
            End Set
        End Property

        Private _PromocionLinea As promocion_linea
        Public Property PromocionLinea As promocion_linea
            Get
                If _PromocionLinea Is Nothing Then _PromocionLinea = New promocion_linea
                Return _PromocionLinea
            End Get
            Set(value As promocion_linea)
                _PromocionLinea = value
            End Set
        End Property

        Private _FacturaDeNota As factura
        ''' <summary>The invoice a credit note is made for, as it was before the note changed it.</summary>
        Public Property FacturaDeNota As factura
            Get
                If _FacturaDeNota Is Nothing Then _FacturaDeNota = New factura
                Return _FacturaDeNota
            End Get
            Set(value As factura)
                _FacturaDeNota = value
            End Set
        End Property

        Private _FiscalLote As fiscal_lote
        ''' <summary>The batch of fiscal tickets of this session (stored with the first ticket).</summary>
        Public Property FiscalLote As fiscal_lote
            Get
                If _FiscalLote Is Nothing Then _FiscalLote = New fiscal_lote
                Return _FiscalLote
            End Get
            Set(value As fiscal_lote)
                _FiscalLote = value
            End Set
        End Property

        Private _ServicioSenia As servicio
        ''' <summary>The deposit (seña) service: the one the parametro SERVICIO SENA names.</summary>
        Public ReadOnly Property ServicioSenia As servicio
            Get
                If _ServicioSenia Is Nothing Then
                    _ServicioSenia = New servicio
                    Dim id As Integer
                    If Integer.TryParse(parametro.GetValor("SERVICIO SENA", "", "Servicio de las señas (anticipos) de clientes"), id) Then _ServicioSenia.FillByservicio(id)
                End If
                Return _ServicioSenia
            End Get
        End Property

        Private _lst_Producto_stk As List(Of producto_stk)
        ''' <summary>The stock units picked to be added to the voucher.</summary>
        Public Property lst_Producto_stk As List(Of producto_stk)
            Get
                If _lst_Producto_stk Is Nothing Then _lst_Producto_stk = New List(Of producto_stk)
                Return _lst_Producto_stk
            End Get
            Set(value As List(Of producto_stk))
                _lst_Producto_stk = value
            End Set
        End Property

        Private _lst_PromocionesSeleccionada As List(Of promocion_linea)
        Public Property lst_PromocionesSeleccionada As List(Of promocion_linea)
            Get
                If _lst_PromocionesSeleccionada Is Nothing Then _lst_PromocionesSeleccionada = New List(Of promocion_linea)
                Return _lst_PromocionesSeleccionada
            End Get
            Set(value As List(Of promocion_linea))
                _lst_PromocionesSeleccionada = value
            End Set
        End Property

        Private _lstNCAnticipos As List(Of factura)
        ''' <summary>The advance credit notes whose credit pays this voucher (NotaCreditoDeAnticipo).</summary>
        Public Property lstNCAnticipos As List(Of factura)
            Get
                If _lstNCAnticipos Is Nothing Then _lstNCAnticipos = New List(Of factura)
                Return _lstNCAnticipos
            End Get
            Set(value As List(Of factura))
                _lstNCAnticipos = value
            End Set
        End Property

        ''' <summary>The current-account payment made by CrearPagoCuentaCorriente, which takes what the others leave.</summary>
        Private _PagoAutomatico As pago
#End Region

#Region "Pagos e intereses"
        ''' <summary>The last day of the current month.</summary>
        Public Function get_LastDay() As Date
            Dim hoy = FechaHoy()
            Return New Date(hoy.Year, hoy.Month, Date.DaysInMonth(hoy.Year, hoy.Month))
        End Function

        ''' <summary>The first current-account payment form offered to customers on invoices in this branch.</summary>
        Public Shared Function FormaPagoCuentaCorriente() As forma_pago
            Dim l = EntidadBase.ListaSQL(Of forma_pago)(Nothing, "SELECT fp.* FROM forma_pago fp WHERE fp.tipo='CTA CTE' AND UPPER(fp.aplicable) LIKE '%CLIENTE%' " &
                                                   "AND EXISTS (SELECT 1 FROM adicional a WHERE a.tabla='forma_pago' AND a.registro_id=fp.id AND a.nombre='comprobante' AND a.valor='FACTURA') " &
                                                   "ORDER BY EXISTS (SELECT 1 FROM forma_pago_sucursal s WHERE s.forma_pago_id=fp.id AND s.sucursal_id=@p0) DESC, fp.orden, fp.id",
                                                   ClsVariablesSesion.Instancia.Sucursal.id)
            If l.Count = 0 Then Throw New Exception("No hay una forma de pago de cuenta corriente para clientes (adicional comprobante=FACTURA).")
            Return l(0)
        End Function

        ''' <summary>
        ''' Adds a one-instalment current-account payment for the voucher's total (at this moment)
        ''' due at the end of the month; AjustarPagoAutomatico can keep it at what the other
        ''' payments leave of the total.
        ''' </summary>
        Public Sub CrearPagoCuentaCorriente()
            Dim p As New pago
            p.Forma_pago = FormaPagoCuentaCorriente()
            p.forma_pago_id = p.Forma_pago.id
            p.Factura = Factura
            p.importe = Factura.v_TotalFactura
            p.PagoCtaCte.cuotas = 1
            p.PagoCtaCte.vencimiento = get_LastDay()
            Factura.lst_Pago.Add(p)
            _PagoAutomatico = p
        End Sub

        ''' <summary>
        ''' The payment made by CrearPagoCuentaCorriente takes what the other payments leave of
        ''' the total (keeping the total's sign: a credit note's is negative).
        ''' </summary>
        Public Sub AjustarPagoAutomatico()
            With Factura
                If _PagoAutomatico IsNot Nothing AndAlso .lst_Pago.Contains(_PagoAutomatico) Then
                    Dim otros = .lst_Pago.Where(Function(p) p IsNot _PagoAutomatico).Sum(Function(p) p.ImportePesos)
                    _PagoAutomatico.importe = If(.v_TotalFactura >= 0, Math.Max(0D, .v_TotalFactura - otros), Math.Min(0D, .v_TotalFactura - otros))
                End If
            End With
        End Sub

        ''' <summary>
        ''' The interest of the current-account payments: one with no interest given takes that of
        ''' the company's financing plan of its number of instalments (when there is one), and the interest is
        ''' spread onto the lines in proportion to their subtotals (interes and the adicional of
        ''' its rate).
        ''' </summary>
        Public Sub AplicarInteresesCtaCte()
            With Factura
                Dim empresa_id = ClsVariablesSesion.Instancia.Empresa.id
                For Each p In .lst_Pago.Where(Function(x) x.Forma_pago.tipo = "CTA CTE")
                    Dim cuotas = p.PagoCtaCte.cuotas
                    Dim plan = EntidadBase.ListaSQL(Of planes_financiacion)(Nothing, "SELECT * FROM planes_financiacion WHERE empresa_id=@p0 AND cuota=@p1 ORDER BY id", empresa_id, cuotas).FirstOrDefault
                    If plan IsNot Nothing AndAlso p.PagoCtaCte.interes = 0 Then p.PagoCtaCte.interes = plan.interes
                Next
                Dim interes = .lst_Pago.Sum(Function(p) p.v_Interes)
                RepartirEnLineas(interes, Sub(l, parte)
                                              l.interes = parte
                                              l.setAdicional(factura_linea.vNombreAdicPorcInteres, If(l.v_Subtotal = 0, 0, Math.Round(parte * 100 / l.v_Subtotal, 4)))
                                          End Sub)
            End With
        End Sub

        ''' <summary>
        ''' The amount paid by card in more than one instalment, spread onto the lines in
        ''' proportion to their subtotals (adicional vNombreAdicImporteFinanciado).
        ''' </summary>
        Public Sub AplicarInteresesTarjeta()
            Dim financiado = Factura.lst_Pago.Where(Function(p) p.Forma_pago.tipo.ToUpper.Contains("TARJETA") AndAlso p.PagoTarjeta.cuotas > 1).Sum(Function(p) p.ImportePesos)
            RepartirEnLineas(financiado, Sub(l, parte) l.setAdicional(factura_linea.vNombreAdicImporteFinanciado, parte))
        End Sub

        ''' <summary>Spreads an amount onto the live lines by their subtotals; the last line takes the rounding.</summary>
        Private Sub RepartirEnLineas(ByVal importe As Decimal, ByVal asignar As Action(Of factura_linea, Decimal))
            Dim lineas = Factura.lst_FacturaLinea.Where(Function(l) l.EstadoFila <> "D").ToList
            Dim total = lineas.Sum(Function(l) l.v_Subtotal)
            Dim resto = importe
            For i = 0 To lineas.Count - 1
                Dim parte As Decimal
                If i = lineas.Count - 1 Then
                    parte = resto
                ElseIf total <> 0 Then
                    parte = Math.Round(importe * lineas(i).v_Subtotal / total, 2)
                End If
                resto -= parte
                asignar(lineas(i), parte)
            Next
        End Sub

        ''' <summary>
        ''' The payments of a credit note: with rehacer (or when it has none) they are made again
        ''' like the invoice's, one per payment form of the invoice (current account when the
        ''' invoice had none; a current-account one with the invoice's interest rate, so the interest is
        ''' given back); with actualizarImportes the note's total (negative) is spread over
        ''' them in proportion to the invoice's payments, the first one taking the rounding.
        ''' </summary>
        Public Sub ActualizarPagosCredito(ByVal actualizarImportes As Boolean, Optional ByVal rehacer As Boolean = False)
            Dim original = FacturaDeNota
            If rehacer OrElse Factura.lst_Pago.Count = 0 Then
                Dim nuevos As New List(Of pago)
                Dim formas = original.lst_Pago.Where(Function(p) Not p.vuelto).Select(Function(p) p.forma_pago_id).Distinct.ToList
                If formas.Count = 0 Then formas.Add(FormaPagoCuentaCorriente.id)
                For Each fp In formas
                    Dim p As New pago With {.forma_pago_id = fp, .Factura = Factura}
                    Dim orig = original.lst_Pago.Find(Function(x) x.forma_pago_id = fp)
                    If p.Forma_pago.tipo = "CTA CTE" Then
                        p.PagoCtaCte.cuotas = 1
                        p.PagoCtaCte.vencimiento = FechaHoy()
                        If orig IsNot Nothing Then
                            p.PagoCtaCte.comprobante = orig.PagoCtaCte.comprobante
                            ' The interest of the invoice is given back too, unless the parametro says not to.
                            If "1" = parametro.GetValor("NC DEVUELVE INTERESES CTA CTE", "1", "", ClsEnumerados.Acceso.Interno, "CONTABLE,VENTA") Then p.PagoCtaCte.interes = orig.PagoCtaCte.interes
                        End If
                    End If
                    nuevos.Add(p)
                Next
                Factura.lst_Pago.Clear()
                Factura.lst_Pago.AddRange(nuevos)
                actualizarImportes = True
            End If
            If actualizarImportes AndAlso Factura.lst_Pago.Count > 0 Then
                Dim total = Factura.v_TotalFactura
                Dim base = original.lst_Pago.Where(Function(p) Not p.vuelto).Sum(Function(p) p.ImportePesos)
                Dim resto = total
                For i = Factura.lst_Pago.Count - 1 To 0 Step -1
                    Dim p = Factura.lst_Pago(i)
                    Dim parte As Decimal
                    If i = 0 Then
                        parte = resto
                    Else
                        Dim fpid = p.forma_pago_id
                        Dim deLaForma = original.lst_Pago.Where(Function(x) x.forma_pago_id = fpid AndAlso Not x.vuelto).Sum(Function(x) x.ImportePesos)
                        parte = If(base = 0, 0, Math.Round(total * deLaForma / base, 2))
                    End If
                    resto -= parte
                    p.importe = If(p.Forma_pago.moneda_id > 1, Math.Round(p.Forma_pago.Moneda.CotizarDePeso(parte), 2), parte)
                Next
            End If
        End Sub

        ''' <summary>
        ''' A payment that takes the credit of an advance credit note (the line's voucher, not
        ''' reconciled like this one): the ANTICIPO payment form for customers, for the line's
        ''' amount with VAT. The note goes to lstNCAnticipos.
        ''' </summary>
        Public Function NotaCreditoDeAnticipo(ByVal linea As factura_linea) As pago
            Dim fp = EntidadBase.ListaSQL(Of forma_pago)(Nothing, "SELECT * FROM forma_pago WHERE tipo='ANTICIPO' AND UPPER(aplicable) LIKE '%CLIENTE%' ORDER BY orden, id").FirstOrDefault
            If fp Is Nothing Then Throw New Exception("No hay una forma de pago ANTICIPO para clientes.")
            Dim p As New pago With {.Forma_pago = fp, .forma_pago_id = fp.id, .Factura = linea.Factura}
            p.importe = Math.Round(Math.Abs(linea.precio * linea.cantidad) * (100 + linea.iva) / 100, 2)
            If Not lstNCAnticipos.Exists(Function(x) x.id = linea.Factura.id) Then lstNCAnticipos.Add(linea.Factura)
            Return p
        End Function

        ''' <summary>
        ''' True when the voucher's payments, lines and the parameters have the accounts the entry
        ''' needs; otherwise says which is missing and returns False. fac is the voucher to check
        ''' (Factura when Nothing).
        ''' </summary>
        Public Function VerificarConfiguracionCuentaContable(ByVal fac As factura) As Boolean
            If fac Is Nothing Then fac = Factura
            Dim faltan As New List(Of String)
            For Each p In fac.lst_Pago
                If p.Forma_pago.cuenta_id = 0 Then faltan.Add("la forma de pago " & p.Forma_pago.nombre)
            Next
            If ClsVentaContable.CuentaParametro(ClsVentaContable.PARAM_CUENTA_VENTAS) = 0 Then faltan.Add("el parámetro " & ClsVentaContable.PARAM_CUENTA_VENTAS)
            If fac.conciliado AndAlso fac.lst_FacturaLinea.Exists(Function(l) l.iva <> 0) AndAlso ClsVentaContable.CuentaParametro(ClsVentaContable.PARAM_CUENTA_IVA) = 0 Then faltan.Add("el parámetro " & ClsVentaContable.PARAM_CUENTA_IVA)
            If fac.lst_Pago.Exists(Function(p) p.v_Interes <> 0) AndAlso ClsVentaContable.CuentaParametro(ClsVentaContable.PARAM_CUENTA_INTERESES) = 0 Then faltan.Add("el parámetro " & ClsVentaContable.PARAM_CUENTA_INTERESES)
            If faltan.Count = 0 Then Return True
            MessageBox.Show("Falta configurar la cuenta contable de " & String.Join(", ", faltan.Distinct) & ".", "Configuración contable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Function
#End Region

#Region "Persistencia"
        ''' <summary>
        ''' Stores the card lots of the card payments that have none stored yet (one row per
        ''' distinct lot) and gives the payments its id and number.
        ''' </summary>
        Public Sub PersistirLotesTarjetas()
            Dim cls As New modTarjeta.ClsLote
            Dim lotes As New List(Of lote)
            For Each p In Factura.lst_Pago.Where(Function(x) x.Forma_pago.tipo.ToUpper.Contains("TARJETA") AndAlso x.PagoTarjeta.lote_id = 0 AndAlso x.PagoTarjeta.Lote_ IsNot Nothing)
                Dim lt = p.PagoTarjeta.Lote_
                Dim igual = lotes.Find(Function(l) lt.Equals(l))
                If igual Is Nothing Then
                    cls.Lote = lt
                    cls.PersistirLote(getConn, gettrn)
                    lotes.Add(lt)
                Else
                    cls.Lote = igual
                End If
                p.PagoTarjeta.lote_id = cls.Lote.id
                p.PagoTarjeta.lote = cls.Lote.nro_lote
            Next
        End Sub

        ''' <summary>
        ''' Inserts the voucher's payments (with its id and process) and their card, current
        ''' account, cheque, account transfer, withholding and banknote rows. Payments of no
        ''' amount are left out.
        ''' </summary>
        Public Sub PersistirPagos()
            For Each p In Factura.lst_Pago.ToList
                If p.importe = 0 Then Continue For
                p.id = 0
                p.factura_id = Factura.id
                p.proceso_id = Factura.proceso_id
                If p.fechahora = Date.MinValue Then p.fechahora = FechaHora()
                p.Insert(getConn, gettrn)
                PersistirDetallePago(p, Factura.fecha)
            Next
            Factura.lst_Pago.RemoveAll(Function(p) p.importe = 0)
        End Sub

        ''' <summary>The rows of a payment's kind, written after the payment so they carry its id.</summary>
        Friend Sub PersistirDetallePago(ByVal p As pago, ByVal fecha As Date)
            Dim tipo = p.Forma_pago.tipo.ToUpper
            If tipo.Contains("TARJETA") Then
                With p.PagoTarjeta
                    .id = 0
                    .pago_id = p.id
                    If .fecha = Date.MinValue Then .fecha = If(fecha = Date.MinValue, FechaHoy(), fecha)
                    If .vencimiento = Date.MinValue Then .vencimiento = .FechadeCobro
                    If .lote_id = 0 AndAlso .Lote_ IsNot Nothing Then .lote_id = .Lote_.id
                    If .Pago_Tarjeta.id <> 0 Then .pago_tarjeta_id = .Pago_Tarjeta.id
                    .Insert(getConn, gettrn)
                End With
            ElseIf tipo = "CTA CTE" Then
                With p.PagoCtaCte
                    .id = 0
                    .pago_id = p.id
                    If .cuotas = 0 Then .cuotas = 1
                    If .vencimiento = Date.MinValue Then .vencimiento = get_LastDay()
                    .Insert(getConn, gettrn)
                End With
            ElseIf tipo.Contains("CHEQUE") Then
                Dim ch = If(p.Cheque.vDatosCargados, p.Cheque, p.ChequeMovimiento.Cheque)
                ch.id = 0
                ch.pago_id = p.id
                If ch.importe = 0 Then ch.importe = p.importe
                ch.Insert(getConn, gettrn)
                p.Cheque = ch
                Dim mov As New cheque_movimiento With {.Cheque = ch, .cheque_id = ch.id, .pago_id = p.id,
                                                       .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id,
                                                       .movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")}
                mov.Insert(getConn, gettrn)
                p.ChequeMovimiento = mov
            ElseIf tipo = "RETENCION" Then
                With p.PagoRetencion
                    .id = 0
                    .pago_id = p.id
                    .Insert(getConn, gettrn)
                End With
            ElseIf tipo.Contains("QR") OrElse tipo = "PAGOTIC" OrElse tipo.Contains("TRANSFERENCIA") Then
                With p.PagoCuenta
                    .id = 0
                    .pago_id = p.id
                    If .fechahora = Date.MinValue Then .fechahora = FechaHora()
                    .Insert(getConn, gettrn)
                End With
            End If
            For Each b In p.v_lst_Billete
                b.id = 0
                b.pago_id = p.id
                b.Insert(getConn, gettrn)
            Next
        End Sub

        ''' <summary>Deletes a voucher's payments and their kind-specific rows.</summary>
        Friend Sub BorrarPagos(ByVal fac As factura)
            Dim ids = EntidadBase.LeerSQL(getConn, "SELECT id FROM pago WHERE factura_id=@p0 AND @p0<>0", fac.id).Select(Function(f) CInt(f("id"))).ToList
            If ids.Count = 0 Then Return
            For Each t In {"pago_tarjeta", "pago_ctacte", "pago_cuenta", "pago_retencion", "billete", "cheque_movimiento"}
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM `" & t & "` WHERE pago_id IN (@p0)", ids)
            Next
            EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM cheque_movimiento WHERE cheque_id IN (SELECT id FROM cheque WHERE pago_id IN (@p0))", ids)
            EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM cheque WHERE pago_id IN (@p0)", ids)
            EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM pago WHERE id IN (@p0)", ids)
        End Sub

        ''' <summary>
        ''' The taxes of a voucher: one VAT row per rate of its live lines (base without VAT and
        ''' the VAT in the subtotals). With persistir the stored rows are replaced.
        ''' </summary>
        Public Sub RecalcularImpuestos(ByVal fac As factura, ByVal persistir As Boolean)
            Dim l As New List(Of factura_impuesto)
            For Each g In fac.lst_FacturaLinea.Where(Function(x) x.EstadoFila <> "D" AndAlso x.iva <> 0).GroupBy(Function(x) x.iva)
                Dim iva = g.Sum(Function(x) x.vImporteIva)
                l.Add(New factura_impuesto With {.factura_id = fac.id, .nombre = "IVA " & g.Key.ToString("0.##") & "%", .alicuota = g.Key,
                                                 .importe = iva, .base_imponible = g.Sum(Function(x) x.v_Subtotal) - iva})
            Next
            fac.lst_FacturaImpuesto = l
            If persistir Then
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM factura_impuesto WHERE factura_id=@p0", fac.id)
                For Each i In l
                    i.factura_id = fac.id
                    i.Insert(getConn, gettrn)
                Next
            End If
        End Sub

        ''' <summary>Saves the voucher's header and logs it.</summary>
        Public Sub PersistirEncabFactura()
            Factura.Update(getConn, gettrn)
            Dim lg As New log("MODIFICACION FACTURA", "factura", Factura.id, ClsVariablesSesion.Instancia.Usuario.ApeyNom & " modifica el encabezado de " & Factura.v_PrefijoTipoNro & " del " & Factura.fecha.ToString("d"))
            lg.Insert(getConn, gettrn)
        End Sub

        ''' <summary>Saves the voucher's row (with its adicionales).</summary>
        Public Sub ActualizarFactura()
            Factura.Update(getConn, gettrn)
        End Sub

        ''' <summary>The voucher's stock movements take its seller.</summary>
        Public Sub ActualizarMovimientosFactura()
            EntidadBase.EjecutarSQL(getConn, gettrn, "UPDATE movimiento SET usuario_id=@p0 WHERE factura_id=@p1 AND @p1<>0", Factura.usuario_id, Factura.id)
        End Sub

        ''' <summary>
        ''' Replaces the payments of a stored voucher (those on Factura) and posts its entry
        ''' again; its taxes are recalculated.
        ''' </summary>
        Public Sub PersistirFacturaSoloPagos()
            BorrarPagos(Factura)
            PersistirPagos()
            RecalcularImpuestos(Factura, True)
            ReAsiento()
            Dim lg As New log("MODIFICACION PAGOS FACTURA", "factura", Factura.id, ClsVariablesSesion.Instancia.Usuario.ApeyNom & " modifica los pagos de " & Factura.v_PrefijoTipoNro & ": " & Factura.vDetalleFormaPago)
            lg.Insert(getConn, gettrn)
        End Sub
#End Region

#Region "Contabilidad"
        ''' <summary>
        ''' Posts the voucher's entry again: its process's ledger lines are deleted and the entry
        ''' is made anew from the stored voucher, one per currency of its payments.
        ''' </summary>
        Public Sub ReAsiento()
            Dim fac = Factura
            If fac.id <> 0 Then
                fac = New factura
                fac.FillByfactura(Factura.id, getConn)
            End If
            If fac.proceso_id = 0 Then
                Dim prc As New proceso("REASIENTO " & fac.tipo_factura, fac.nro_factura, fac.fecha)
                prc.Insert(getConn, gettrn)
                fac.proceso_id = prc.id
                fac.Update(getConn, gettrn)
                Factura.proceso_id = prc.id
            End If
            EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM libro_diario WHERE proceso_id=@p0", fac.proceso_id)
            If fac.anulado Then Return
            For Each mo In MonedasDe(fac)
                ClsVentaContable.VentaContable(fac, mo, ClsVariablesSesion.Instancia)
            Next
        End Sub

        ''' <summary>The currencies a voucher's entry is made in: pesos and those of its payments.</summary>
        Friend Shared Function MonedasDe(ByVal fac As factura) As List(Of moneda)
            Dim l As New List(Of moneda) From {New moneda(1)}
            For Each p In fac.lst_Pago
                If Not l.Exists(Function(m) m.id = p.Forma_pago.moneda_id) AndAlso p.Forma_pago.moneda_id > 0 Then l.Add(p.Forma_pago.Moneda)
            Next
            Return l
        End Function
#End Region

#Region "Anular, eliminar, modificar"
        ''' <summary>
        ''' Voids a voucher after its checks: it must not be voided already nor have receipts;
        ''' voiding needs the ANULAR FACTURA permission (or someone's authorisation) and a reason.
        ''' Stock units come back to a deposit the user picks (to their last deposit when there is
        ''' only one). In one transaction: the voucher is marked voided, its entry is reversed,
        ''' its units return to stock, its delivery orders are voided and the reason is logged.
        ''' Returns True when it was voided.
        ''' </summary>
        Public Function AnularFacturaControles(ByVal fac As factura) As Boolean
            Factura = fac
            Dim motivo As String = ""
            If Not PuedeAnularse(fac, motivo) Then
                MessageBox.Show(motivo, "Anular comprobante", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If Not usuario_autorizado.EstaAutorizado("ANULAR FACTURA", "Permite anular comprobantes de venta.", 0) AndAlso
               New modPermisos.FrmAutorizar(ClsVariablesSesion.Instancia, "ANULAR FACTURA", "").ShowDialog <> DialogResult.OK Then Return False
            Dim frmMotivo As New modFunciones.FrmIngresar("Indique el motivo de la anulación.", "Motivo", "", "S"c, 0, True, True)
            If frmMotivo.ShowDialog <> DialogResult.OK OrElse String.IsNullOrWhiteSpace(CStr(frmMotivo.Tag)) Then Return False
            motivo = CStr(frmMotivo.Tag)
            Dim deposito_id As Integer = 0
            If fac.tipo_factura <> "NOTA DE CREDITO" AndAlso fac.lst_FacturaLinea.Exists(Function(l) l.producto_stk_id > 0) Then
                Dim frmDep As New modFunciones.FrmIngresar("Ingrese el depósito de devolución de la mercadería.", "Depósito",
                                                            ClsEnumerados.Instancia.lst_DepositoSucursal, "id", "v_NombreDesc", "")
                If frmDep.ShowDialog <> DialogResult.OK Then Return False
                deposito_id = CType(frmDep.Tag, deposito).id
            End If
            IniciarTrn()
            Try
                AnularFactura(motivo, deposito_id)
                gettrn.Commit()
                Return True
            Catch ex As Exception
                gettrn.Rollback()
                MessageBox.Show("No se pudo anular el comprobante." & vbNewLine & ex.Message, "Anular comprobante", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The rules of voiding: not voided yet, no receipt cites it and no note (not voided) was
        ''' made for it; motivo tells why not.
        ''' </summary>
        Public Function PuedeAnularse(ByVal fac As factura, ByRef motivo As String) As Boolean
            If fac.anulado Then
                motivo = "El comprobante ya está anulado."
                Return False
            End If
            If fac.vTieneReciboAsociado Then
                motivo = "El comprobante tiene recibos asociados. Anule primero los recibos."
                Return False
            End If
            If CInt(EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT COUNT(*) FROM cred_deb cd JOIN factura_linea l ON l.id=cd.factura_linea_id JOIN factura_linea nl ON nl.id=cd.cred_deb_linea_id " &
                                           "JOIN factura n ON n.id=nl.factura_id WHERE l.factura_id=@p0 AND n.anulado=0", fac.id)) > 0 Then
                motivo = "El comprobante tiene notas de crédito o débito asociadas. Anule primero las notas."
                Return False
            End If
            motivo = ""
            Return True
        End Function

        ''' <summary>
        ''' Voids Factura in the open transaction: marks it, posts the reverse of its entry, gives
        ''' its stock units back (to deposito_id, or to the deposit they left when 0), voids its
        ''' delivery-order lines and logs the reason.
        ''' </summary>
        Public Sub AnularFactura(ByVal motivo As String, ByVal deposito_id As Integer)
            With Factura
                .anulado = True
                .setAdicional("motivo_anulacion", motivo)
                .Update(getConn, gettrn)
                Dim prc As New proceso("ANULACION " & .tipo_factura, .nro_factura, FechaHoy(), motivo)
                prc.Insert(getConn, gettrn)
                Dim reversa As New List(Of libro_diario)
                For Each ld In .Proceso.lst_libro_diario
                    Dim r As libro_diario = ld.Clone
                    r.id = 0
                    r.debe = ld.haber
                    r.haber = ld.debe
                    r.proceso_id = prc.id
                    reversa.Add(r)
                Next
                libro_diario.AsientoContable(reversa, getConn, gettrn)
                For Each fl In .lst_FacturaLinea.Where(Function(l) l.producto_stk_id > 0)
                    Dim stk = fl.Producto_stk
                    Dim mov As New movimiento With {.fechahora = FechaHora(), .producto_stk_id = fl.producto_stk_id, .usuario_id = ClsVariablesSesion.Instancia.Usuario.id,
                                                    .factura_id = Factura.id}
                    If .tipo_factura = "NOTA DE CREDITO" Then
                        ' A voided credit note takes back out the units it had returned.
                        mov.movimiento_estado_id = movimiento_estado.getIdEstado("ANULACION NC", "EGRESO")
                        mov.deposito_id = stk.vUltimoDeposito.id
                        stk.vendido = True
                    Else
                        mov.movimiento_estado_id = movimiento_estado.getIdEstado("ANULACION VENTA", "INGRESO")
                        mov.deposito_id = If(deposito_id > 0, deposito_id, fl.v_depositoOriginalID)
                        stk.vendido = False
                    End If
                    mov.Insert(getConn, gettrn)
                    stk.Update(getConn, gettrn)
                Next
                Dim ahora = FechaHora()
                For Each fl In .lst_FacturaLinea
                    For Each oel In fl.lst_OrdenEntregaLinea.Where(Function(x) Not x.vEstaAnulada)
                        oel.anulada = ahora
                        oel.Update(getConn, gettrn)
                        If Not oel.Orden_entrega.lstOrdenEntregaLinea.Exists(Function(x) Not x.vEstaAnulada AndAlso x.id <> oel.id) Then
                            oel.Orden_entrega.anulada = ahora
                            oel.Orden_entrega.cerrada = True
                            oel.Orden_entrega.estado = "CERRADA"
                            oel.Orden_entrega.Update(getConn, gettrn)
                        End If
                    Next
                Next
                Dim lg As New log("ANULACION FACTURA", "factura", .id, ClsVariablesSesion.Instancia.Usuario.ApeyNom & " anula " & .v_PrefijoTipoNro & " del " & .fecha.ToString("d") & ". Motivo: " & motivo)
                lg.Insert(getConn, gettrn)
            End With
        End Sub

        ''' <summary>
        ''' Deletes Factura in the open transaction: its ledger lines and process, its payments,
        ''' its lines (units sold go back to the deposit they left, with their movements deleted),
        ''' its taxes, delivery orders and credit-note links; the deletion is logged.
        ''' </summary>
        Public Sub EliminarFactura()
            With Factura
                If .vTieneReciboAsociado Then Throw New Exception("No se puede eliminar la factura ya que tiene recibos asociados.")
                Dim detalle = ClsVariablesSesion.Instancia.Usuario.ApeyNom & " elimina " & .v_PrefijoTipoNro & " del " & .fecha.ToString("d") & " de " & .AyNentidad & " por " & String.Format("{0:c}", .v_TotalFactura)
                If .proceso_id <> 0 Then
                    EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM libro_diario WHERE proceso_id=@p0", .proceso_id)
                    EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM proceso WHERE id=@p0", .proceso_id)
                End If
                BorrarPagos(Factura)
                For Each fl In .lst_FacturaLinea
                    If fl.producto_stk_id > 0 AndAlso .tipo_factura <> "NOTA DE CREDITO" Then
                        fl.Producto_stk.vendido = False
                        fl.Producto_stk.Update(getConn, gettrn)
                    ElseIf fl.producto_stk_id > 0 Then
                        fl.Producto_stk.vendido = True
                        fl.Producto_stk.Update(getConn, gettrn)
                    End If
                    For Each oel In fl.lst_OrdenEntregaLinea
                        EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM orden_entrega_retiro_linea WHERE orden_entrega_linea_id=@p0", oel.id)
                        oel.Delete(getConn, gettrn)
                    Next
                    EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM cred_deb WHERE factura_linea_id=@p0 OR cred_deb_linea_id=@p0", fl.id)
                    fl.Delete(getConn, gettrn)
                Next
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM orden_entrega WHERE nro_factura=@p0 AND entidad_id=@p1 AND NOT EXISTS (SELECT 1 FROM orden_entrega_linea l WHERE l.orden_entrega_id=orden_entrega.id)", .nro_factura, .entidad_id)
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM movimiento WHERE factura_id=@p0", .id)
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM factura_impuesto WHERE factura_id=@p0", .id)
                If .prefactura_id > 0 Then EntidadBase.EjecutarSQL(getConn, gettrn, "UPDATE prefactura SET factura_id=0, baja=0 WHERE id=@p0", .prefactura_id)
                .Delete(getConn, gettrn)
                Dim lg As New log("ELIMINACION FACTURA", "factura", .id, detalle)
                lg.Insert(getConn, gettrn)
            End With
        End Sub

        ''' <summary>
        ''' Throws, saying why, when the voucher's payments may not be changed: when it is voided,
        ''' when a receipt cites it, or when a card coupon of it is already reconciled.
        ''' </summary>
        Public Sub SePuedenModificarPagos(ByVal fac As factura)
            If fac.anulado Then Throw New Exception("El comprobante está anulado.")
            If fac.vTieneReciboAsociado Then Throw New Exception("El comprobante tiene recibos asociados.")
            If fac.lst_Pago.Exists(Function(p) p.PagoTarjeta.id <> 0 AndAlso (p.PagoTarjeta.conciliado OrElse p.PagoTarjeta.controlado)) Then
                Throw New Exception("Hay cupones de tarjeta ya conciliados.")
            End If
        End Sub

        ''' <summary>True when the reconciled voucher has VAT rows (they are recalculated when its payments change).</summary>
        Public Function TieneConciliacionIva(ByVal fac As factura) As Boolean
            Return fac.conciliado AndAlso fac.lst_FacturaImpuesto.Count > 0
        End Function

        ''' <summary>
        ''' Asks for a new number (the sequence after the point of sale) and, when it is not used
        ''' by another voucher of the kind, saves it on the voucher and its ledger lines and logs
        ''' the change. Returns True when the number changed.
        ''' </summary>
        Public Function ModificarNroFactura() As Boolean
            Dim anterior = Factura.nro_factura
            Dim partes = anterior.Split("-"c)
            Dim frm As New modFunciones.FrmIngresar("Indique el nuevo número de " & Factura.v_PrefijoTipoNro, "Número", partes.Last, "I"c, 0, True, True)
            If frm.ShowDialog <> DialogResult.OK Then Return False
            Dim prefijo = If(partes.Length > 1, partes(0), modFunciones.FuncUtiles.CerosAIzq(Factura.Pto_vta.nro, 4))
            Dim nuevo = prefijo & "-" & modFunciones.FuncUtiles.CerosAIzq(CStr(frm.Tag), 8)
            If nuevo = anterior Then Return False
            Factura.nro_factura = nuevo
            If Factura.nroRepetido Then
                Factura.nro_factura = anterior
                MessageBox.Show("El número " & nuevo & " ya está usado por otro comprobante.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            IniciarTrn()
            Try
                Factura.Update(getConn, gettrn)
                EntidadBase.EjecutarSQL(getConn, gettrn, "UPDATE libro_diario SET comprobante=@p0 WHERE comprobante=@p1 AND entidad_id=@p2", nuevo, anterior, Factura.entidad_id)
                ' The receipts that collected its instalments cite it by number.
                EntidadBase.EjecutarSQL(getConn, gettrn, "UPDATE recibo_linea rl JOIN recibo r ON r.id=rl.recibo_id SET rl.comprobante=@p0 WHERE rl.comprobante=@p1 AND r.cliente_id=@p2", nuevo, anterior, Factura.entidad_id)
                Dim lg As New log("MODIFICACION NRO FACTURA", "factura", Factura.id, "Número " & anterior & " -> " & nuevo)
                lg.setAdicional("nro_anterior", anterior)
                lg.Insert(getConn, gettrn)
                gettrn.Commit()
                Return True
            Catch ex As Exception
                gettrn.Rollback()
                Factura.nro_factura = anterior
                MessageBox.Show("No se pudo modificar el número." & vbNewLine & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>Asks for the voucher's new observation and saves it; True when it changed.</summary>
        Public Function ModificarObservacionFactura() As Boolean
            Dim frm As New modFunciones.FrmIngresar("Indique la observación de " & Factura.v_PrefijoTipoNro, "Observación", Factura.observacion, "S"c, 0, False, True)
            If frm.ShowDialog <> DialogResult.OK Then Return False
            Dim anterior = Factura.observacion
            Factura.observacion = CStr(frm.Tag)
            If Factura.observacion = anterior Then Return False
            IniciarTrn()
            Try
                Factura.Update(getConn, gettrn)
                Dim lg As New log("MODIFICACION OBSERVACION FACTURA", "factura", Factura.id, "Observación: " & anterior & " -> " & Factura.observacion)
                lg.Insert(getConn, gettrn)
                gettrn.Commit()
                Return True
            Catch ex As Exception
                gettrn.Rollback()
                Factura.observacion = anterior
                MessageBox.Show("No se pudo modificar la observación." & vbNewLine & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Undoes debited instalment collections: each credit is posted back as a debit (same
        ''' account, document and instalment) under a REVERSION DEBITO process, so the instalment
        ''' is owed again; logged.
        ''' </summary>
        Public Sub RevertirCuotasDebitadas(ByVal lst As List(Of libro_diario))
            If lst Is Nothing OrElse lst.Count = 0 Then Return
            Dim prc As New proceso("REVERSION DEBITO", Factura.nro_factura)
            prc.Insert(getConn, gettrn)
            Dim lineas As New List(Of libro_diario)
            For Each ld In lst
                Dim r As libro_diario = ld.Clone
                r.id = 0
                r.debe = ld.haber
                r.haber = ld.debe
                r.proceso_id = prc.id
                lineas.Add(r)
                ' The counterpart: the account the debit process charged (the agreement's or the
                ' bank's) gives the amount back, so the entry balances.
                Dim contra = EntidadBase.ListaSQL(Of libro_diario)(getConn, "SELECT * FROM libro_diario WHERE proceso_id=@p0 AND debe>0 AND cuenta_id<>@p1 ORDER BY id", ld.proceso_id, ld.cuenta_id).FirstOrDefault
                If contra IsNot Nothing Then
                    lineas.Add(New libro_diario With {.proceso_id = prc.id, .cuenta_id = contra.cuenta_id, .entidad_id = contra.entidad_id, .sucursal_id = contra.sucursal_id,
                                                      .moneda_id = ld.moneda_id, .haber = ld.haber, .vencimiento = ClsMain.FechaHoy, .conciliado = ld.conciliado})
                End If
            Next
            libro_diario.AsientoContable(lineas, getConn, gettrn)
            Dim lg As New log("REVERSION CUOTAS DEBITADAS", "factura", Factura.id, "Cuotas revertidas de " & Factura.v_PrefijoTipoNro & ": " & String.Join(", ", lst.Select(Function(x) x.cuota).Distinct))
            lg.Insert(getConn, gettrn)
        End Sub

        ''' <summary>
        ''' Swaps the stock units of invoice lines (in the open transaction): each line's unit goes
        ''' back to the deposit it left (not sold any more) and the new unit, in the same order,
        ''' leaves its deposit sold; the line takes the new unit.
        ''' </summary>
        Public Shared Sub PersistirCambioProductoStkFactura(ByVal lineas As List(Of factura_linea), ByVal nuevas As List(Of producto_stk))
            Dim conn = ClsVariablesSesion.Instancia.getConn
            Dim trn = ClsVariablesSesion.Instancia.getTrn
            Dim usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            For i = 0 To Math.Min(lineas.Count, nuevas.Count) - 1
                Dim fl = lineas(i)
                Dim vieja = fl.Producto_stk
                Dim nueva = nuevas(i)
                Dim devuelta As New movimiento With {.fechahora = FechaHora(), .producto_stk_id = vieja.id, .usuario_id = usuario_id, .factura_id = fl.factura_id,
                                                     .deposito_id = fl.v_depositoOriginalID, .movimiento_estado_id = movimiento_estado.getIdEstado("CAMBIO ID INGRESO", "INGRESO")}
                devuelta.Insert(conn, trn)
                vieja.vendido = False
                vieja.Update(conn, trn)
                Dim vendida As New movimiento With {.fechahora = FechaHora(), .producto_stk_id = nueva.id, .usuario_id = usuario_id, .factura_id = fl.factura_id,
                                                    .deposito_id = nueva.vUltimoDeposito.id, .movimiento_estado_id = movimiento_estado.getIdEstado("VENTA", "EGRESO")}
                vendida.Insert(conn, trn)
                vendida.IncrementarSegundos(conn, trn)
                nueva.vendido = True
                nueva.Update(conn, trn)
                fl.setAdicional("deposito_origen_id", vendida.deposito_id)
                fl.producto_stk_id = nueva.id
                fl.Producto_stk = nueva
                fl.Update(conn, trn)
                Dim lg As New log("CAMBIO ID PRODUCTO FACTURA", "factura_linea", fl.id, "ID " & vieja.id & " -> " & nueva.id)
                lg.Insert(conn, trn)
            Next
        End Sub
#End Region

#Region "Notas por concepto"
        ''' <summary>
        ''' Issues Factura as a credit or debit note by concept (its tipo_factura) in the open
        ''' transaction: its process, the note with the next number when the one it has is taken,
        ''' a line for it on the communication prepared for it (when one is), its lines (each
        ''' linked by cred_deb to the first line of the invoice it is made for, when there is one),
        ''' its payments, taxes and entry; logged.
        ''' </summary>
        Public Sub PersistirNotaCD()
            With Factura
                Dim prc As New proceso(.tipo_factura & " VENTA", .nro_factura, .fecha, .observacion)
                prc.comprobante = If(.tipo_factura = "NOTA DE DEBITO", "Nd ", "Nc ") & .tipo & " " & .nro_factura
                prc.Insert(getConn, gettrn)
                .proceso_id = prc.id
                If .nro_factura = "" OrElse .nroRepetido Then
                    .nro_factura = modFunciones.FuncUtiles.CerosAIzq(.Pto_vta.nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(.ReturnLastNro(.sucursal_id, .tipo, .conciliado, .pto_vta_id), 8)
                End If
                ' The communication prepared for the note (new "N", or the one given "U") takes a line for it.
                Dim linea = .Comunicacion_linea
                Dim com = linea.Comunicacion
                If com.EstadoFila <> "" Then
                    If com.EstadoFila = "N" Then
                        com.id = 0
                        com.entidad_id = .entidad_id
                        com.comunicacion_cat_id = comunicacion_cat.getComunicacionCatId("VENTA", "CLIENTE")
                        com.comunicacion_estado_id = ClsEnumerados.Instancia.lst_ComunicacionEstado.Find(Function(x) x.nombre.ToUpper = "INICIADA").id
                    End If
                    linea.id = 0
                    linea.observaciones = .v_PrefijoTipoNro
                    Dim clsCom As New modComunicacion.ClsComunicacion With {.Comunicacion = com, .Comunicacion_linea = linea}
                    clsCom.PersistirComunicacion()
                    .comunicacion_linea_id = linea.id
                End If
                .id = 0
                .Insert(getConn, gettrn)
                Dim lineaOrigen = If(FacturaDeNota.id > 0, FacturaDeNota.lst_FacturaLinea.FirstOrDefault, Nothing)
                For Each fl In .lst_FacturaLinea.Where(Function(x) x.EstadoFila <> "D")
                    fl.id = 0
                    fl.factura_id = .id
                    If fl.moneda_id = 0 Then fl.moneda_id = 1
                    fl.Insert(getConn, gettrn)
                    If lineaOrigen IsNot Nothing Then
                        Dim cd As New cred_deb With {.factura_linea_id = lineaOrigen.id, .cred_deb_linea_id = fl.id, .observaciones = fl.descripcion}
                        cd.Insert(getConn, gettrn)
                    End If
                Next
                PersistirPagos()
                RecalcularImpuestos(Factura, True)
                For Each mo In MonedasDe(Factura)
                    ClsVentaContable.VentaContable(Factura, mo, ClsVariablesSesion.Instancia)
                Next
                Dim lg As New log(.tipo_factura, "factura", .id, ClsVariablesSesion.Instancia.Usuario.ApeyNom & " emite " & .v_PrefijoTipoNro & " por " & String.Format("{0:c}", .v_TotalFactura) &
                                  If(FacturaDeNota.id > 0, " sobre " & FacturaDeNota.v_PrefijoTipoNro, ""))
                lg.Insert(getConn, gettrn)
            End With
        End Sub
#End Region

#Region "Factura de existencias"
        ''' <summary>
        ''' Saves Factura as a sale of stock units in the open transaction: its process, the
        ''' invoice (with the next number when the one it has is taken), its lines, each unit
        ''' leaving the deposit it is in (VENTA movement, sold), its payments, taxes and entry.
        ''' </summary>
        Public Sub PersistirFacturaExistencia()
            With Factura
                If .nro_factura = "" OrElse .nroRepetido Then
                    .nro_factura = modFunciones.FuncUtiles.CerosAIzq(.Pto_vta.nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(.ReturnLastNro(.sucursal_id, .tipo, .conciliado), 8)
                End If
                Dim prc As New proceso(If(.conciliado, "FACTURACION VENTA", "FACTURACION VENTA PRUEBA"), "Fc " & .tipo & " " & .nro_factura, .fecha, .observacion)
                prc.Insert(getConn, gettrn)
                .proceso_id = prc.id
                .id = 0
                .Insert(getConn, gettrn)
                For Each fl In .lst_FacturaLinea.Where(Function(x) x.EstadoFila <> "D")
                    fl.id = 0
                    fl.factura_id = .id
                    If fl.moneda_id = 0 Then fl.moneda_id = 1
                    If fl.producto_stk_id > 0 Then
                        Dim stk = fl.Producto_stk
                        If stk.vendido Then Throw New Exception("El ID " & stk.id & " ya fue vendido.")
                        fl.setAdicional("deposito_origen_id", stk.v_deposito_id)
                        Dim mov As New movimiento With {.fechahora = FechaHora(), .producto_stk_id = stk.id, .deposito_id = stk.v_deposito_id, .factura_id = Factura.id,
                                                        .usuario_id = ClsVariablesSesion.Instancia.Usuario.id, .movimiento_estado_id = movimiento_estado.getIdEstado("VENTA", "EGRESO")}
                        mov.Insert(getConn, gettrn)
                        stk.vendido = True
                        stk.Update(getConn, gettrn)
                    End If
                    fl.Insert(getConn, gettrn)
                Next
                PersistirPagos()
                RecalcularImpuestos(Factura, True)
                For Each mo In MonedasDe(Factura)
                    ClsVentaContable.VentaContable(Factura, mo, ClsVariablesSesion.Instancia)
                Next
            End With
        End Sub
#End Region

#Region "Prefactura"
        ''' <summary>
        ''' Voids Prefactura in the open transaction: it is marked voided and closed, its stock
        ''' reservations are deleted, its communication's tasks are finished and the voiding is
        ''' logged with the reason (when given). darDeBaja False keeps it listed among the voided.
        ''' </summary>
        Public Sub AnularPrefactura(Optional ByVal motivo As String = Nothing, Optional ByVal darDeBaja As Boolean = False)
            With Prefactura
                .anulada = True
                If darDeBaja Then .baja = True
                .Update(getConn, gettrn)
                For Each mov In .lstMovimiento
                    mov.Delete(getConn, gettrn)
                Next
                If .comunicacion_linea_id > 0 Then
                    For Each t In .Comunicacion_linea.lst_Tarea
                        t.estado = "FINALIZADA"
                        t.Update(getConn, gettrn)
                    Next
                End If
                Dim lg As New log("ANULACION PREFACTURA", "prefactura", .id, ClsVariablesSesion.Instancia.Usuario.ApeyNom & " anula la prefactura " & .nro_prefactura &
                                  " de " & .v_ClienteAyN & " por " & String.Format("{0:c}", .v_Total) & If(String.IsNullOrEmpty(motivo), "", ". Motivo: " & motivo))
                lg.Insert(getConn, gettrn)
            End With
        End Sub
#End Region

#Region "Devoluciones"
        ''' <summary>
        ''' Whether a line may be given back on a credit note: products (stock units or not) with
        ''' units not returned yet; services only with incluirServicios and general discounts
        ''' only with incluirPromociones. controlarRemanente False skips the units check.
        ''' </summary>
        Public Function LineaDisponibleParaDevolucion(ByVal linea As factura_linea, ByVal incluirServicios As Boolean, ByVal incluirPromociones As Boolean,
                                                      ByVal controlarRemanente As Boolean) As Boolean
            If linea.EstadoFila = "D" Then Return False
            Dim esProducto = linea.producto_stk_id > 0 OrElse linea.producto_id > 0
            If Not esProducto Then
                If linea.vEsPromocionGeneral Then
                    If Not incluirPromociones Then Return False
                ElseIf Not incluirServicios Then
                    Return False
                End If
            End If
            If controlarRemanente AndAlso linea.v_CantidadRemanente <= 0 Then Return False
            Return True
        End Function
#End Region

#Region "Impresión"
        ''' <summary>
        ''' Shows the voucher's receipt (rptComprobanteVenta) in the report window: without prices
        ''' when sinValores; conCAE prints the electronic invoice, which needs its CAE; modal waits
        ''' for the window to close.
        ''' </summary>
        Public Sub ImprimirReporteComprobanteVenta(ByVal sinValores As Boolean, ByVal conCAE As Boolean, ByVal modal As Boolean)
            If conCAE AndAlso Factura.v_CAE = "" Then
                MessageBox.Show("El comprobante no tiene CAE asignado.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Dim frm As New modReportes.FrmConsultaReports
            Dim rpt As New modReportes.rptComprobanteVenta(ClsVariablesSesion.Instancia)
            rpt.CargarDatos(Factura, sinValores, Nothing)
            frm.ReportViewer1.Report = rpt
            frm.ReportViewer1.RefreshReport()
            If modal Then frm.ShowDialog() Else frm.Show()
        End Sub
#End Region
    End Class
End Namespace
