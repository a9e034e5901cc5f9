Namespace Global.modTesoreria
    ''' <summary>
    ''' Supplier payments. A purchase invoice credits the supplier on the payables account
    ''' (parameter CUENTA_PROVEEDORES); a payment order takes the documents chosen
    ''' (lstLibroDiarioSeleccionados, with the amount to pay in haber) off that account, and any
    ''' advance onto its advance account, and credits the order on the orders account (parameter
    ''' CUENTA_ORDENES_PAGO); liquidating the order pays it with the payment forms chosen.
    ''' </summary>
    Public Class ClsPagosProveedores
        Inherits ClsMain

        Private _OrdenPago As orden_pago
        Public Property OrdenPago As orden_pago
            Get
                If _OrdenPago Is Nothing Then _OrdenPago = New orden_pago
                Return _OrdenPago
            End Get
            Set(value As orden_pago)
                _OrdenPago = value
            End Set
        End Property

        Public Property Proveedor As proveedor

        Private _lstLibroDiario As List(Of libro_diario)
        ''' <summary>The supplier's unpaid documents (amount owed in haber).</summary>
        Public Property lstLibroDiario As List(Of libro_diario)
            Get
                If _lstLibroDiario Is Nothing Then _lstLibroDiario = New List(Of libro_diario)
                Return _lstLibroDiario
            End Get
            Set(value As List(Of libro_diario))
                _lstLibroDiario = value
            End Set
        End Property

        Private _lstLibroDiarioSeleccionados As List(Of libro_diario)
        ''' <summary>The documents (and advances) the order pays, each with its amount in haber.</summary>
        Public Property lstLibroDiarioSeleccionados As List(Of libro_diario)
            Get
                If _lstLibroDiarioSeleccionados Is Nothing Then _lstLibroDiarioSeleccionados = New List(Of libro_diario)
                Return _lstLibroDiarioSeleccionados
            End Get
            Set(value As List(Of libro_diario))
                _lstLibroDiarioSeleccionados = value
            End Set
        End Property

        ''' <summary>The payables account that purchase invoices credit.</summary>
        Public Shared Function CuentaProveedores() As Integer
            Return CInt(parametro.GetValor("CUENTA_PROVEEDORES", "21110001", "Cuenta de las deudas con proveedores (facturas de compra)"))
        End Function

        ''' <summary>The account that holds the payment orders until they are liquidated.</summary>
        Public Shared Function CuentaOrdenesPago() As Integer
            Return CInt(parametro.GetValor("CUENTA_ORDENES_PAGO", "21120001", "Cuenta de las ordenes de pago a liquidar"))
        End Function

        ''' <summary>The entity id of a supplier.</summary>
        Public Shared Function EntidadDe(ByVal prov As proveedor) As Integer
            Return prov.entidad_id
        End Function

        ''' <summary>Loads the supplier's unpaid documents due up to the date.</summary>
        Public Sub FillCuentasApagar(ByVal proveedor As proveedor, ByVal hasta As Date)
            Me.Proveedor = proveedor
            lstLibroDiario = libro_diario.FillSaldosAcreedores(EntidadDe(proveedor), New List(Of Integer) From {CuentaProveedores()}, hasta, getConn)
            lstLibroDiarioSeleccionados = Nothing
        End Sub

        ''' <summary>
        ''' Saves OrdenPago for the selected documents: its process, the order row (amount = the
        ''' selected amounts) and the entry that debits each selected document's account and
        ''' credits the orders account. With transaccionPropia it opens and commits its own
        ''' transaction, otherwise it runs in the caller's.
        ''' </summary>
        Public Sub PresistirOrdenPago(ByVal transaccionPropia As Boolean)
            If transaccionPropia Then IniciarTrn()
            Try
                If OrdenPago.proveedor_id = 0 AndAlso Proveedor IsNot Nothing Then OrdenPago.proveedor_id = Proveedor.id
                If Proveedor Is Nothing Then Proveedor = OrdenPago.Proveedor
                Dim entidadId = EntidadDe(Proveedor)
                Dim total = lstLibroDiarioSeleccionados.Sum(Function(l) l.haber)

                With OrdenPago
                    If .nro_orden = "" Then .nro_orden = .ReturnLastNro.ToString.PadLeft(8, "0"c)
                    If .fechahora = Date.MinValue Then .fechahora = FechaHora()
                    Dim p As New proceso("ORDEN DE PAGO", .nro_orden)
                    p.Insert(getConn, gettrn)
                    .proceso_id = p.id
                    .importe = total
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    .liquidada = False
                    .Insert(getConn, gettrn)
                End With

                Dim asiento As New List(Of libro_diario)
                For Each sel In lstLibroDiarioSeleccionados
                    Dim ld As New libro_diario(sel.cuenta_id, sel.haber, 0, True, If(sel.vencimiento = Date.MinValue, FechaHoy(), sel.vencimiento),
                                               OrdenPago.proceso_id, entidadId, If(sel.moneda_id = 0, 1, sel.moneda_id), True)
                    ld.comprobante = sel.comprobante
                    ld.cuota = Math.Max(sel.cuota, 1)
                    ld.cuotas = Math.Max(sel.cuotas, 1)
                    asiento.Add(ld)
                Next
                Dim credito As New libro_diario(CuentaOrdenesPago, 0, total, True, FechaHoy(), OrdenPago.proceso_id, entidadId, 1, True)
                credito.comprobante = OrdenPago.nro_orden
                asiento.Add(credito)
                libro_diario.AsientoContable(asiento, getConn, gettrn)

                If transaccionPropia Then gettrn.Commit()
            Catch ex As Exception
                If transaccionPropia Then gettrn.Rollback()
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Liquidates (pays) an order in the current transaction: the orders account is debited
        ''' with the order's amount and each payment line (payment form account, amount in haber)
        ''' is credited; the order is marked liquidated.
        ''' </summary>
        Public Sub LiquidarOrden(ByVal orden As orden_pago, ByVal pagos As List(Of libro_diario))
            Dim entidadId = EntidadDe(orden.Proveedor)
            Dim p As New proceso("LIQUIDACION ORDEN DE PAGO", orden.nro_orden)
            p.Insert(getConn, gettrn)
            Dim asiento As New List(Of libro_diario)
            Dim debito As New libro_diario(CuentaOrdenesPago, pagos.Sum(Function(x) x.haber), 0, True, FechaHoy(), p.id, entidadId, 1, True)
            debito.comprobante = orden.nro_orden
            asiento.Add(debito)
            For Each pg In pagos
                Dim ld As New libro_diario(pg.cuenta_id, 0, pg.haber, True, If(pg.vencimiento = Date.MinValue, FechaHoy(), pg.vencimiento), p.id, entidadId,
                                           If(pg.moneda_id = 0, 1, pg.moneda_id), True)
                ld.comprobante = If(pg.comprobante = "", orden.nro_orden, pg.comprobante)
                asiento.Add(ld)
            Next
            libro_diario.AsientoContable(asiento, getConn, gettrn)
            orden.liquidada = True
            orden.proceso_liquidacion_id = p.id
            orden.Update(getConn, gettrn)
        End Sub
    End Class
End Namespace
