Namespace Global.modCompras
    ''' <summary>
    ''' Purchase invoices. PersistirFacturaCompra stores Factura (a "COMPRA" invoice of the
    ''' supplier's entity) with its lines and posts it: each line debits its account (the
    ''' service's, the expense kind's, or the purchases account CUENTA_COMPRAS) and the total is
    ''' credited to the supplier on the payables account, due on the invoice date.
    ''' </summary>
    Public Class ClsFacturaCompraCantidad
        Inherits ClsMain

        Private _Factura As factura
        Public Property Factura As factura
            Get
                If _Factura Is Nothing Then _Factura = New factura
                Return _Factura
            End Get
            Set(value As factura)
                _Factura = value
            End Set
        End Property

        Public Shared Function CuentaCompras() As Integer
            Return CInt(parametro.GetValor("CUENTA_COMPRAS", "51110001", "Cuenta de las compras y gastos que no tienen cuenta propia"))
        End Function

        ''' <summary>The account a purchase line debits.</summary>
        Private Function CuentaDeLinea(ByVal fl As factura_linea) As Integer
            If fl.servicio_id > 0 Then
                Dim c = EntidadBase.EscalarSQL(getConn, Nothing, "SELECT cuenta_id FROM servicio WHERE id=@p0", fl.servicio_id)
                If c IsNot Nothing AndAlso CInt(c) <> 0 Then Return CInt(c)
            End If
            If fl.gasto_tipo_id > 0 Then
                Dim c = EntidadBase.EscalarSQL(getConn, Nothing, "SELECT cuenta_id FROM gasto_tipo WHERE id=@p0", fl.gasto_tipo_id)
                If c IsNot Nothing AndAlso CInt(c) <> 0 Then Return CInt(c)
            End If
            Return CuentaCompras()
        End Function

        ''' <summary>
        ''' Saves and posts the purchase invoice. With transaccionPropia it opens and commits its
        ''' own transaction, otherwise it runs in the caller's.
        ''' </summary>
        Public Sub PersistirFacturaCompra(ByVal transaccionPropia As Boolean)
            If transaccionPropia Then IniciarTrn()
            Try
                Dim f = Factura
                If f.fecha = Date.MinValue Then f.fecha = FechaHoy()
                Dim proc As New proceso("FACTURACION COMPRA", f.nro_factura, f.fecha, f.observacion)
                proc.comprobante = "Fc Compra " & f.tipo & " " & f.nro_factura
                proc.Insert(getConn, gettrn)
                f.proceso_id = proc.id
                f.Insert(getConn, gettrn)
                For Each fl In f.lst_FacturaLinea
                    If fl.id = 0 Then
                        fl.factura_id = f.id
                        fl.Insert(getConn, gettrn)
                    End If
                Next

                Dim entidadId = f.entidad_id
                Dim asiento As New List(Of libro_diario)
                For Each fl In f.lst_FacturaLinea
                    Dim importe = fl.cantidad * fl.precio - fl.bonificacion
                    If importe = 0 Then Continue For
                    Dim ld As New libro_diario(CuentaDeLinea(fl), importe, 0, f.conciliado, f.fecha, proc.id, entidadId, 1, True)
                    ld.comprobante = f.nro_factura
                    asiento.Add(ld)
                Next
                Dim credito As New libro_diario(modTesoreria.ClsPagosProveedores.CuentaProveedores, 0, asiento.Sum(Function(l) l.debe), f.conciliado,
                                                f.fecha, proc.id, entidadId, 1, True)
                credito.comprobante = f.nro_factura
                asiento.Add(credito)
                libro_diario.AsientoContable(asiento, getConn, gettrn)

                If transaccionPropia Then gettrn.Commit()
            Catch ex As Exception
                If transaccionPropia Then gettrn.Rollback()
                Throw
            End Try
        End Sub
    End Class
End Namespace
