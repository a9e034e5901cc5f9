Namespace Global.modVentas
    ''' <summary>Maintenance of sales vouchers, run by hand from the customer's screen.</summary>
    Public Class FacturaAux

        ''' <summary>
        ''' Puts right the stored sales invoices (not voided) that have a single payment whose
        ''' amount differs from the invoice total: the payment takes the total (in its currency)
        ''' and the invoice's entry is posted again; each change is logged. One transaction.
        ''' </summary>
        Public Shared Sub CorregirPagosFactura()
            Dim cls As New ClsFacturaVta
            Dim ids = EntidadBase.LeerSQL(Nothing, "SELECT f.id FROM factura f WHERE f.anulado=0 AND f.tipo_factura='VENTA' AND (SELECT COUNT(*) FROM pago p WHERE p.factura_id=f.id)=1").Select(Function(r) CInt(r("id"))).ToList
            cls.IniciarTrn()
            Try
                For Each id In ids
                    Dim f As New factura
                    f.FillByfactura(id, cls.getConn)
                    Dim p = f.lst_Pago.First
                    If Math.Round(p.ImportePesos - f.v_TotalFactura, 2) = 0 Then Continue For
                    Dim anterior = p.importe
                    p.importe = If(p.Forma_pago.moneda_id > 1, Math.Round(p.Forma_pago.Moneda.CotizarDePeso(f.v_TotalFactura), 2), f.v_TotalFactura)
                    p.Update(cls.getConn, cls.gettrn)
                    cls.Factura = f
                    cls.ReAsiento()
                    Dim lg As New log("CORRECCION PAGOS FACTURA", "factura", f.id, "Pago de " & f.v_PrefijoTipoNro & ": " & anterior & " -> " & p.importe)
                    lg.Insert(cls.getConn, cls.gettrn)
                Next
                cls.gettrn.Commit()
            Catch
                cls.gettrn.Rollback()
                Throw
            End Try
        End Sub
    End Class
End Namespace
