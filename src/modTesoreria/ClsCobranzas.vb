Namespace Global.modTesoreria
    ''' <summary>
    ''' Collections (receipts). lst_LibroDiario holds the customer's instalments (one row per
    ''' instalment of the current accounts, balance = v_Importe); a receipt line credits one of
    ''' them. lst_LibroDiarioBlack holds the instalments taken out of the lists because an invoice
    ''' refinances them (factura_origen_sub_id is that invoice).
    ''' </summary>
    Public Class ClsCobranzas
        Inherits ClsMain

        Public Sub New()
        End Sub

        Public Sub New(ByVal sesion As ClsVariablesSesion)
        End Sub

        Public Property Cliente As cliente
        Public Property Factura As factura

        Private _Recibo As recibo
        Public Property Recibo As recibo
            Get
                If _Recibo Is Nothing Then _Recibo = New recibo
                Return _Recibo
            End Get
            Set(value As recibo)
                _Recibo = value
            End Set
        End Property

        Private _lst_LibroDiario As List(Of libro_diario)
        Public Property lst_LibroDiario As List(Of libro_diario)
            Get
                If _lst_LibroDiario Is Nothing Then _lst_LibroDiario = New List(Of libro_diario)
                Return _lst_LibroDiario
            End Get
            Set(value As List(Of libro_diario))
                _lst_LibroDiario = value
            End Set
        End Property

        Private _lst_LibroDiarioBlack As List(Of libro_diario)
        Public Property lst_LibroDiarioBlack As List(Of libro_diario)
            Get
                If _lst_LibroDiarioBlack Is Nothing Then _lst_LibroDiarioBlack = New List(Of libro_diario)
                Return _lst_LibroDiarioBlack
            End Get
            Set(value As List(Of libro_diario))
                _lst_LibroDiarioBlack = value
            End Set
        End Property

        ''' <summary>The current accounts: the accounts under MADRE_CTAS_CTES, in the order of ORDEN_PRIORIDAD_COBRO (the others last).</summary>
        Public Shared Function CuentasCorrientes() As List(Of Integer)
            Dim madre = CInt(parametro.GetValor("MADRE_CTAS_CTES", "11410000", "Cuenta madre de las cuentas corrientes"))
            Dim orden = parametro.GetValor("ORDEN_PRIORIDAD_COBRO", "11410004,11410002,11410005,11410003,11410001", "Se espesifica el orden al momento del cobro de la cuenta corriente")
            Return EntidadBase.LeerSQL(Nothing, "SELECT id FROM cuenta WHERE madre_id=@p0 ORDER BY FIND_IN_SET(id, @p1)=0, FIND_IN_SET(id, @p1), id", madre, orden).Select(Function(f) CInt(f("id"))).ToList
        End Function

        ''' <summary>The entity id of a customer.</summary>
        Public Shared Function EntidadDe(ByVal cli As cliente) As Integer
            Return cli.entidad_id
        End Function

        ''' <summary>
        ''' Loads the customer's instalments on the current accounts due up to hasta (all when
        ''' none), conciliated or not as asked, leaving out the blacklisted ones. With
        ''' soloConSaldo only instalments whose balance is not zero (debts and credits, such as a
        ''' credit note's) are kept.
        ''' </summary>
        Public Sub CargarCuotas(ByVal soloConSaldo As Boolean, Optional ByVal hasta As Date = Nothing, Optional ByVal conciliado As Boolean = True)
            Dim lst = libro_diario.FillListByCuotasCliente(getConn, EntidadDe(Cliente), conciliado, False, "", Nothing, CuentasCorrientes(),
                                                          Nothing, hasta, 0, False, True)
            If soloConSaldo Then lst = lst.FindAll(Function(l) l.v_Importe <> 0)
            Dim negras = lst_LibroDiarioBlack.Select(Function(b) b.id).ToList
            lst_LibroDiario = lst.FindAll(Function(l) Not negras.Contains(l.id))
        End Sub

        ''' <summary>Adds a receipt line that credits the instalment with what it still owes.</summary>
        Public Sub AgregarCuotaARecibo(ByVal ld As libro_diario)
            If ld Is Nothing Then Exit Sub
            Recibo.lst_ReciboLinea.Add(New recibo_linea With {.cuenta_id = ld.cuenta_id, .comprobante = ld.comprobante, .cuota = ld.cuota,
                                                             .vencimiento = ld.vencimiento, .importe = ld.v_Importe})
        End Sub

        ''' <summary>
        ''' Refinances the instalments chosen on Factura: each becomes a line of the refinancing
        ''' service for what it still owes, carrying the instalment in libro_diario_tmp, and goes to
        ''' the blacklist. facturaLinea, when it is a refinancing line, gives the service to use.
        ''' </summary>
        Public Sub AgregarCuotasAFactura(ByVal cuotas As List(Of libro_diario), ByVal facturaLinea As factura_linea)
            Dim servicio As servicio = Nothing
            If facturaLinea IsNot Nothing AndAlso facturaLinea.servicio_id > 0 AndAlso facturaLinea.Servicio.tipo = "REFINANCIACION" Then
                servicio = facturaLinea.Servicio
            Else
                servicio = ClsEnumerados.Instancia.lstServicio.Find(Function(s) s.tipo = "REFINANCIACION")
            End If
            If servicio Is Nothing Then Throw New Exception("No se encontró el servicio de REFINANCIACION")
            For Each ld In cuotas
                Dim fl As New factura_linea
                fl.servicio_id = servicio.id
                fl.Servicio = servicio
                fl.descripcion = "Refinanciación cuota " & ld.cuota & "/" & ld.cuotas & " comprobante " & ld.comprobante
                fl.cantidad = 1
                fl.precio = ld.v_Importe
                fl.libro_diario_tmp = ld
                fl.EstadoFila = "N"
                Factura.lst_FacturaLinea.Add(fl)
                ld.factura_origen_sub_id = Factura.id
                If Not lst_LibroDiarioBlack.Exists(Function(b) b.id = ld.id) Then lst_LibroDiarioBlack.Add(ld)
            Next
        End Sub

        ''' <summary>
        ''' Saves the receipt in the current transaction: its COBRANZA process, the receipt (when
        ''' new), its lines and payments (with their card, cheque or current-account rows) and,
        ''' with asientoContable, the accounting entry: each payment debited on its account
        ''' (instalments for a current-account payment), each line credited to its instalment (debited
        ''' when negative: a credit such as a note's taken into the receipt).
        ''' </summary>
        Public Sub PersistirCobranza(Optional ByVal asientoContable As Boolean = True)
            Dim procesoCobranza As New proceso("COBRANZA", Recibo.nro_recibo)
            procesoCobranza.Insert(getConn, gettrn)

            With Recibo
                If .id = 0 Then
                    .proceso_id = procesoCobranza.id
                    If .sucursal_id = 0 Then .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    If .usuario_id = 0 Then .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    If .fechahora = Date.MinValue Then .fechahora = FechaHora()
                    .Insert(getConn, gettrn)
                End If
                For Each rl In .lst_ReciboLinea
                    rl.recibo_id = .id
                    rl.Insert(getConn, gettrn)
                Next
            End With

            For Each pg In Recibo.lst_Pago
                pg.recibo_id = Recibo.id
                pg.proceso_id = procesoCobranza.id
                pg.Insert(getConn, gettrn)
                Dim tipo As String = pg.Forma_pago.tipo.ToLower
                If tipo.Contains("tarjeta") Then
                    pg.PagoTarjeta.fecha = Recibo.fechahora.Date
                    pg.PagoTarjeta.pago_id = pg.id
                    pg.PagoTarjeta.vencimiento = pg.PagoTarjeta.FechadeCobro
                    pg.PagoTarjeta.Insert(getConn, gettrn)
                ElseIf tipo.Contains("cheque") Then
                    pg.Cheque.pago_id = pg.id
                    pg.Cheque.Insert(getConn, gettrn)
                ElseIf tipo.Contains("cta cte") Then
                    pg.PagoCtaCte.pago_id = pg.id
                    pg.PagoCtaCte.Insert(getConn, gettrn)
                End If
            Next

            If asientoContable Then PagoContable(procesoCobranza.id)
        End Sub

        Private Sub PagoContable(ByVal procesoID As Integer)
            Dim M As New moneda
            M.FillBymoneda(1, getConn)
            Dim entidadId = EntidadDe(Recibo.Cliente)
            Dim asiento As New List(Of libro_diario)
            Dim movimientosCheque As New List(Of cheque_movimiento)

            For Each pg In Recibo.lst_Pago
                Dim tipo As String = pg.Forma_pago.tipo.ToLower
                Dim ld As New libro_diario(pg.Forma_pago.cuenta_id, M.CotizarDePeso(pg.ImportePesos), 0, Recibo.conciliado, Recibo.fechahora,
                                           procesoID, entidadId, M.id, True)
                ld.comprobante = Recibo.nro_recibo
                If tipo.Contains("tarjeta") Then
                    ld.cuenta_id = pg.PagoTarjeta.Tarjeta_Cobro.Tarjeta.cuenta_id
                    ld.vencimiento = pg.PagoTarjeta.FechadeCobro
                    ld.cuotas = pg.PagoTarjeta.cuotas
                End If
                If tipo.Contains("cheque") Then
                    ld.vencimiento = pg.Cheque.vencimiento
                    Dim chqm As New cheque_movimiento With {.Cheque = pg.Cheque, .cheque_id = pg.Cheque.id, .pago_id = pg.id,
                                                             .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id, .LibroDiario = ld}
                    chqm.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                    movimientosCheque.Add(chqm)
                End If
                If tipo.Contains("cta cte") Then
                    For i = 1 To pg.PagoCtaCte.cuotas
                        Dim c = CType(ld.Clone, libro_diario)
                        c.debe = M.CotizarDePeso(If(i = 1, pg.PrimerCuota, pg.v_importe_cuota))
                        c.cuota = i
                        c.cuotas = pg.PagoCtaCte.cuotas
                        c.vencimiento = pg.PagoCtaCte.vencimiento.AddMonths(i - 1)
                        asiento.Add(c)
                    Next
                Else
                    asiento.Add(ld)
                End If
            Next

            For Each rl In Recibo.lst_ReciboLinea
                Dim ld As New libro_diario(rl.cuenta_id, Math.Max(0D, -rl.importe), Math.Max(0D, rl.importe), Recibo.conciliado, rl.vencimiento, procesoID, entidadId, M.id, True)
                ld.cuota = rl.cuota
                ld.comprobante = If(rl.comprobante <> "", rl.comprobante, Recibo.nro_recibo)
                asiento.Add(ld)
            Next

            libro_diario.AsientoContable(asiento, getConn, gettrn)

            ' The cheque movements need the id of their ledger line, known only now.
            For Each chqm In movimientosCheque
                chqm.libro_diario_id = chqm.LibroDiario.id
                chqm.Insert(getConn, gettrn)
            Next
        End Sub

        ''' <summary>
        ''' Voids the receipt in the current transaction: it is marked anulado and the entry its
        ''' process posted is reversed by an ANULACION RECIBO process.
        ''' </summary>
        Public Sub AnularRecibo()
            If Recibo.anulado Then Throw New Exception("El recibo ya se encuentra anulado")
            Dim p As New proceso("ANULACION RECIBO", Recibo.nro_recibo)
            p.Insert(getConn, gettrn)
            Dim asiento As New List(Of libro_diario)
            For Each l In libro_diario.FillListGenerico(getConn, proceso_id:=Recibo.proceso_id)
                Dim r = CType(l.Clone, libro_diario)
                r.id = 0
                r.proceso_id = p.id
                r.debe = l.haber
                r.haber = l.debe
                asiento.Add(r)
            Next
            libro_diario.AsientoContable(asiento, getConn, gettrn)
            Recibo.anulado = True
            Recibo.Update(getConn, gettrn)
        End Sub

        ''' <summary>
        ''' Deletes the receipt in the current transaction: the entry of its process, its cheque
        ''' movements, payments (with their card, cheque and current-account rows), lines, the
        ''' receipt and its process (and, when voided, the entry that reversed it).
        ''' </summary>
        Public Sub EliminarRecibo()
            Dim procesoId = Recibo.proceso_id
            Dim pagos = EntidadBase.LeerSQL(getConn, "SELECT id FROM pago WHERE recibo_id=@p0", Recibo.id).Select(Function(f) CInt(f("id"))).ToList
            If pagos.Count > 0 Then
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM cheque_movimiento WHERE pago_id IN (@p0)", pagos)
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM cheque WHERE pago_id IN (@p0)", pagos)
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM pago_tarjeta WHERE pago_id IN (@p0)", pagos)
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM pago_ctacte WHERE pago_id IN (@p0)", pagos)
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM pago WHERE id IN (@p0)", pagos)
            End If
            EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM recibo_linea WHERE recibo_id=@p0", Recibo.id)
            If procesoId <> 0 Then
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM libro_diario WHERE proceso_id=@p0", procesoId)
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM proceso WHERE id=@p0", procesoId)
            End If
            If Recibo.anulado Then
                ' A voided receipt also takes away the entry that reversed it.
                For Each f In EntidadBase.LeerSQL(getConn, "SELECT id FROM proceso WHERE nombre='ANULACION RECIBO' AND comprobante=@p0 AND sucursal_id=@p1", Recibo.nro_recibo, Recibo.sucursal_id)
                    EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM libro_diario WHERE proceso_id=@p0", f("id"))
                    EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM proceso WHERE id=@p0", f("id"))
                Next
            End If
            Recibo.Delete(getConn, gettrn)
        End Sub
    End Class
End Namespace
