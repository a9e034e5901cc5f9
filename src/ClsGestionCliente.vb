' Keeps a customer and the invoice, receipt, payment and journal entry being worked on, and
' handles that customer's records: it loads them by date range, deletes a prefactura, changes the
' payment agreement of invoices, and saves a collection receipt with its accounting entries. The
' entity properties create an empty object on first read, so methods read them without null
' checks. All writes go through getConn and gettrn from ClsMain. Only ModificarConveniosPorLote
' opens and ends its own transaction; the other methods leave commit or rollback to the caller.
' PersistirCobranza expects Recibo to be filled with lines and payments before it is called.
Imports modEntities
Imports MySql.Data.MySqlClient
Public Class ClsGestionCliente : Inherits ClsMain

#Region "Properties"
    Private _Cliente As cliente
    ''' <summary>
    ''' The getter never returns Nothing: setting Nothing makes the next read create a fresh empty
    ''' cliente. Recibo, Pago, LibroDiario and Factura follow the same pattern.
    ''' </summary>
    Public Property Cliente As cliente
        Get
            If _Cliente Is Nothing Then
                _Cliente = New cliente
            End If
            Return _Cliente
        End Get
        Set(value As cliente)
            _Cliente = value
        End Set
    End Property

    Private _Recibo As recibo
    Public Property Recibo As recibo
        Get
            If _Recibo Is Nothing Then
                _Recibo = New recibo
            End If
            Return _Recibo
        End Get
        Set(value As recibo)
            _Recibo = value
        End Set
    End Property

    Private _Pago As pago
    Public Property Pago As pago
        Get
            If _Pago Is Nothing Then
                _Pago = New pago
            End If
            Return _Pago
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property

    Private _LibroDiario As libro_diario
    Public Property LibroDiario As libro_diario
        Get
            If _LibroDiario Is Nothing Then
                _LibroDiario = New libro_diario
            End If
            Return _LibroDiario
        End Get
        Set(value As libro_diario)
            _LibroDiario = value
        End Set
    End Property

#Region "CARGA"
    Dim blacklist As String
    Private _Factura As factura
    Public Property Factura As factura
        Get
            If _Factura Is Nothing Then
                _Factura = New factura
            End If
            Return _Factura
        End Get
        Set(value As factura)
            _Factura = value
        End Set
    End Property

    ''' <summary>
    ''' Filters by Cliente.id. Remitos, presupuestos and recibos below filter by Cliente.entidad_id
    ''' instead, so both must be loaded on Cliente.
    ''' </summary>
    Function CargarComprasCliente(ByVal Desde As Date, ByVal Hasta As Date) As List(Of factura)

        Dim LstFactura = factura.FillListByParameters(getConn, "", Desde, Hasta, Cliente.id, True, "CLIENTE")
        Dim LstLnFact As List(Of factura_linea) = Nothing
        Return factura.CargarRelaciones(LstFactura, LstLnFact, True)
    End Function
    Function CargarPrefacturas(anuladas As Boolean) As List(Of modEntities.prefactura)
        Return prefactura.FillList(getConn, False, Cliente.id, True, 0, 0, anuladas)
    End Function


    Function CargarRemitosCliente(Desde As Date, Hasta As Date) As List(Of remito)
        Return remito.FillListByParameters(False, 0, 0, 0, "ambos", Desde, Hasta, Nothing, True, True, Cliente.entidad_id, 0, Nothing, Nothing, False)
    End Function

    Function CargarPresupuestosCliente(Desde As Date, Hasta As Date) As List(Of presupuesto)
        ' Desde.Date and Hasta.Date drop the time of day before filtering.
        Return presupuesto.FillListByParameters(Desde.Date, Hasta.Date, 0, Cliente.entidad_id)
    End Function
    Function CargarRecibosCliente(Desde As Date, Hasta As Date) As List(Of recibo)
        Return recibo.FillListByFilter(getConn, Desde, Hasta, Cliente.entidad_id)
    End Function
#End Region

    ''' <summary>
    ''' Logs the deletion, marks the prefactura as removed, finalizes its communication and tasks,
    ''' and deletes its movements, all in the gettrn transaction. Any exception only returns False,
    ''' so steps that already ran stay in the transaction until the caller commits or rolls back.
    ''' </summary>
    Function EliminarPrefactura(Prefactura As prefactura) As Boolean
        Try
            With Prefactura
                ' The log text is built before the entity is changed, so it records the values as
                ' they were before the deletion.
                Dim sDetalles = "ELIMINACION PREFACTURA VENTA " & .nro_prefactura & " - Fecha: " & .fecha & " - Entidad: " & .v_ClienteAyN & " - Importe: $" & .v_Total

                Dim logEliminacion = New modEntities.log("ELIMINACION PREFACTURA VENTA", "prefactura", sDetalles)
                logEliminacion.setAdicional("id", .id)
                logEliminacion.Insert(getConn, gettrn)

                ' Soft delete: the row is kept and updated with baja set, not removed.
                .baja = True

                ' If no state is named FINALIZADA, Find returns Nothing and reading .id throws,
                ' which ends in the False result.
                .Comunicacion_linea.Comunicacion.comunicacion_estado_id = modEntities.ClsEnumerados.Instancia.lst_ComunicacionEstado.Find(Function(x) x.nombre.ToUpper = "FINALIZADA").id

                .Update(getConn, gettrn)

                .Comunicacion_linea.Comunicacion.Update(getConn, gettrn)


                ' Count is used as a Boolean, so any nonzero count enters the loop.
                If .Comunicacion_linea.lst_Tarea.Count Then
                    For Each tareaPrefactura In .Comunicacion_linea.lst_Tarea
                        tareaPrefactura.estado = "FINALIZADA"
                        tareaPrefactura.Update(getConn, gettrn)
                    Next
                End If

                ' Movements are deleted for real, unlike the prefactura itself.
                For Each mov In .lstMovimiento
                    mov.Delete(getConn, gettrn)
                Next
            End With

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#Region "ESTADO DE CUENTA"

    Sub ActualizarFactura()
        Factura.Update(getConn, gettrn)
    End Sub

    ''' <summary>
    ''' Works on the Factura property, so callers must set it first, as ModificarConveniosPorLote
    ''' does. It proceeds only when the invoice has exactly one payment; otherwise it throws.
    ''' </summary>
    Sub ActualizarFacturaFormaPago(NuevaFormaPago As forma_pago)
        'tomo la factura, traigo los pagos correspondientes el nuevo y el antiguo
        Try
            ' Reloads the invoice so lst_Pago reflects the database, not whatever was in memory.
            Factura.FillByfactura(Factura.id, ClsVariablesSesion.Instancia.getConn)
            If Factura.lst_Pago.Count = 1 Then
                Dim CuentaVieja = Factura.lst_Pago.First.NombreFormaPago

                Factura.lst_Pago.First.forma_pago_id = NuevaFormaPago.id
                Factura.lst_Pago.First.Update(getConn, gettrn)

                ' Appended with no separator, so repeated changes run together in observacion.
                Factura.observacion &= "Cambio de convenio: " & CuentaVieja & "->" & NuevaFormaPago.nombre
                Factura.Update(getConn, gettrn)

                ' Selects the journal entries of the invoice's entity that carry this invoice
                ' number.
                For Each Cv In libro_diario.FillListByCuotasCliente(ClsVariablesSesion.Instancia.getConn, Factura.entidad_id, , , Factura.nro_factura)
                    'Solo cambio los que han sido facturados
                    If Cv.haber = 0 Then
                        Cv.cuenta_id = NuevaFormaPago.cuenta_id
                        Cv.Update(getConn, gettrn)
                    End If
                Next

                Dim logConvenio As New log("MODIFICACION CONVENIO FACTURA ", "factura", Factura.id, "Factura Nro. " & Factura.nro_factura & " modificación de convenio de " & CuentaVieja & " a " & NuevaFormaPago.nombre)
                logConvenio.Insert(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)

            Else
                Throw New System.Exception("Verificar los pagos de la factura " & Factura.nro_factura)
            End If
        Catch ex As Exception
            ' Callers get a plain Exception with only the original message.
            Throw New System.Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Moves every invoice of the customer that is still owed on a single current-account
    ''' payment to the agreement of the customer's bank: the CTA CTE payment form whose adicional
    ''' cbu_banco is the bank code of the customer's first CBU. One transaction.
    ''' </summary>
    Sub ModificarConveniosPorLote()
        Dim cta = Cliente.lstEntidadCuenta.FirstOrDefault
        If cta Is Nothing Then Throw New Exception("El cliente no tiene cuentas bancarias cargadas.")
        ' The customer's first account decides the bank. The agreement must be of type CTA CTE and
        ' have a cbu_banco adicional equal to that bank code.
        Dim nuevaFP = ClsEnumerados.Instancia.Formas_Pago.Find(Function(fp) fp.tipo = "CTA CTE" AndAlso fp.hasAdicional("cbu_banco", CStr(cta.v_cbuBanco)))
        If nuevaFP Is Nothing Then Throw New Exception("No hay un convenio para el banco " & cta.v_cbuBanco & ".")
        ' Opens the transaction that gettrn returns for every write in the loop.
        IniciarTrn()
        Try
            For Each f In factura.FillListByParameters(getConn, "", Nothing, Nothing, Cliente.id, False, "CLIENTE")
                ' Skips invoices with more than one payment, not on a CTA CTE payment, already on
                ' the target agreement, or with no remaining debt.
                If f.lst_Pago.Count = 1 AndAlso f.lst_Pago.First.Forma_pago.tipo = "CTA CTE" AndAlso f.lst_Pago.First.forma_pago_id <> nuevaFP.id AndAlso f.v_DeudaTotal > 0 Then
                    ' ActualizarFacturaFormaPago reads the Factura property. After the loop it
                    ' holds the last invoice changed.
                    Factura = f
                    ActualizarFacturaFormaPago(nuevaFP)
                End If
            Next
            gettrn.Commit()
        Catch
            gettrn.Rollback()
            Throw
        End Try
    End Sub
#End Region

#Region "Cobranza"
    Function ReturnLastNro() As Integer
        Return Recibo.ReturnLastNro()
    End Function

    ''' <summary>
    ''' Journal debts of the entity between the dates, leaving out the ids in the blacklist. A
    ''' missing blacklist becomes an empty id list, and Distinct drops repeated ids.
    ''' </summary>
    Function FillListByEstadoCuenta(entidad_id As Integer, desde As Date, hasta As Date, Optional blacklist_libro_diario As List(Of libro_diario) = Nothing) As List(Of libro_diario)
        Dim listID As New List(Of Integer)
        If blacklist_libro_diario IsNot Nothing Then
            listID = blacklist_libro_diario.Select(Function(l) l.id).Distinct.ToList
        End If

        Return libro_diario.FillListDeudas(ClsVariablesSesion.Instancia.getConn, desde, hasta, entidad_id, listID)
    End Function

    ''' <summary>
    ''' Saves a collection in the caller's transaction. The proceso is inserted first because its id
    ''' goes on the receipt and on each payment.
    ''' </summary>
    Sub PersistirCobranza()
        'Inserto el proceso
        Dim procesoCobranza = New proceso("COBRANZA", Recibo.nro_recibo)
        procesoCobranza.Insert(getConn, gettrn)

        ' Only a new receipt is inserted. An existing one keeps its id, and its lines and payments
        ' are inserted again either way.
        If Recibo.EstadoFila = "N" Then
            'Recibo es un proceso
            Recibo.proceso_id = procesoCobranza.id
            'Inserto el Recibo
            Recibo.Insert(getConn, gettrn)
        End If

        'Inserto los recibos líneas
        For Each rl In Recibo.lst_ReciboLinea
            ' Set after the receipt insert, so Recibo.id is already assigned.
            rl.recibo_id = Recibo.id
            rl.Insert(getConn, gettrn)
        Next

        For Each pg In Recibo.lst_Pago
            With pg
                .recibo_id = Recibo.id
                'el proceso lo guardo aquí porque en Pagos.BorrarPago busca por el proceso_id
                .proceso_id = procesoCobranza.id

                .Insert(getConn, gettrn)

                ' The payment type is matched by lowercase substring, and the first match wins,
                ' with tarjeta tested before cheque and cta cte.
                If .Forma_pago.tipo.ToLower.Contains("tarjeta") Then
                    .PagoTarjeta.fecha = Recibo.fechahora.Date
                    .PagoTarjeta.pago_id = .id
                    ' The card voucher falls due on its collection date.
                    .PagoTarjeta.vencimiento = .PagoTarjeta.FechadeCobro
                    .PagoTarjeta.Insert(getConn, gettrn)

                    ' Records the card voucher as entering the current branch, linked to the same
                    ' proceso.
                    Dim mc As New movimiento_comprobante
                    mc.pago_tarjeta_id = .PagoTarjeta.id
                    mc.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    mc.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    mc.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                    mc.proceso_id = pg.proceso_id
                    mc.Insert(getConn, gettrn)

                ElseIf .Forma_pago.tipo.ToLower.Contains("cheque") Then
                    .Cheque.pago_id = .id
                    .Cheque.Insert(getConn, gettrn)

                ElseIf .Forma_pago.tipo.ToLower.Contains("cta cte") Then
                    .PagoCtaCte.pago_id = .id
                    .PagoCtaCte.Insert(getConn, gettrn)
                End If
            End With


        Next

        ' Loads the moneda with id 1. Its CotizarDePeso converts peso amounts in PagoContable.
        Dim M As New moneda
        M.FillBymoneda(1, getConn)

        ' Runs after the payment inserts because it needs pg.id and Cheque.id.
        PagoContable(M, procesoCobranza.id)
    End Sub
    ''' <summary>
    ''' Builds one debit entry for each payment (several for CTA CTE) and one credit entry for each
    ''' receipt line, and posts them as a single AsientoContable. Afterwards it inserts the
    ''' third-party cheque movements that point at their entry.
    ''' </summary>
    Private Sub PagoContable(M As moneda, procesoID As Integer)
        'Inserto en Diario
        Dim ListLibroDiario As New List(Of libro_diario)

        Dim ldCtaCte As libro_diario
        Dim T As Decimal
        For Each pg In Recibo.lst_Pago
            ' Debit to the account of the payment form, converted from the peso amount of the
            ' payment.
            ldCtaCte = New libro_diario(pg.Forma_pago.cuenta_id, M.CotizarDePeso(pg.ImportePesos), 0, True, Recibo.fechahora, procesoID, Recibo.cliente_id, M.id, True)

            With ldCtaCte
                T += .debe
                .comprobante = Recibo.nro_recibo
                'Si es tarjeta, el importe lo mando a la cuenta de la tarjeta
                'el import se acredita a las cuotas
                If pg.Forma_pago.tipo.ToLower.Contains("tarjeta") Then
                    ' Card payments debit the card's account instead of the account of the payment
                    ' form.
                    .cuenta_id = pg.PagoTarjeta.Tarjeta_Cobro.Tarjeta.cuenta_id
                    .vencimiento = pg.PagoTarjeta.FechadeCobro
                    .cuotas = pg.PagoTarjeta.cuotas
                End If

                'Si es cheque, inserto movimiento_cheque
                If pg.Forma_pago.tipo.ToLower.Contains("cheque") Then
                    .vencimiento = pg.Cheque.vencimiento
                    ' The movement is only prepared here. It is inserted after AsientoContable
                    ' because it needs the id of ldCtaCte.
                    Dim chqm As New cheque_movimiento
                    chqm.Cheque = pg.Cheque
                    chqm.cheque_id = pg.Cheque.id
                    chqm.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                    chqm.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    chqm.pago_id = pg.id
                    chqm.LibroDiario = ldCtaCte
                    pg.Cheque.lstChequeMovimiento.Add(chqm)
                End If

                'Si es Cta.Cte agrego los vencimientos
                'que se supone que eran contra factura
                If pg.Forma_pago.tipo.ToLower.Contains("cta cte") Then
                    ' One entry per instalment, each a Clone because ldCtaCte is changed on every
                    ' pass. Example: 3 cuotas starting 10 March give cuota 1 at PrimerCuota due 10
                    ' March, then v_importe_cuota due 10 April and 10 May. With 0 cuotas this
                    ' payment adds no entry.
                    For i = 1 To CShort(pg.PagoCtaCte.cuotas)
                        .debe = M.CotizarDePeso(pg.v_importe_cuota)
                        If i = 1 Then
                            .debe = M.CotizarDePeso(pg.PrimerCuota)
                        End If
                        .cuota = i
                        .cuotas = pg.PagoCtaCte.cuotas
                        .vencimiento = pg.PagoCtaCte.vencimiento.AddMonths(i - 1)

                        ListLibroDiario.Add(ldCtaCte.Clone)
                    Next
                Else
                    ListLibroDiario.Add(ldCtaCte)
                End If
            End With


        Next
        Dim ldFactura As libro_diario
        For Each rl In Recibo.lst_ReciboLinea
            ' Credit for the receipt line's account at its own due date. rl.importe is used as is,
            ' without CotizarDePeso.
            ldFactura = New libro_diario(rl.cuenta_id, 0, rl.importe, True, rl.vencimiento, procesoID, Recibo.cliente_id, M.id, True)
            With ldFactura
                .cuota = rl.cuota
                ' An empty line comprobante falls back to the receipt number.
                If rl.comprobante.Length > 0 Then
                    .comprobante = rl.comprobante
                Else
                    .comprobante = Recibo.nro_recibo
                End If
                ListLibroDiario.Add(ldFactura)
            End With

        Next

        libro_diario.AsientoContable(ListLibroDiario, getConn, gettrn)

        'Si es cheque tercero, 
        'inserto el último movimiento con su libro_diario_id
        For Each pg In Recibo.lst_Pago.Where(Function(pg1) pg1.Forma_pago.tipo = "CHEQUE TERCERO" OrElse pg1.Forma_pago.tipo = "E-CHEQ CHEQUE TERCERO")
            ' Last is the movement added in PagoContable, since these types contain cheque. Its
            ' LibroDiario is ldCtaCte, read after AsientoContable has run.
            Dim chqm = pg.Cheque.lstChequeMovimiento.Last
            If chqm IsNot Nothing Then
                chqm.libro_diario_id = chqm.LibroDiario.id
                chqm.Insert(getConn, gettrn)
            End If

        Next
    End Sub
#End Region
#End Region


End Class
