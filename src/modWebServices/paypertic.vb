Namespace Global.modWebServices
    ''' <summary>
    ''' STAND-IN for the PagoTIC (paypertic) payment gateway, which is not reached from here: a
    ''' charge is answered NOT approved, with a message, so a sale paid through PagoTIC stops. Only a
    ''' test's own call may make it approve, by setting ApruebaPagos (which nothing in the program
    ''' sets); then each charge gets an approved notification with a local id, which
    ''' RealizarDevolucionPagoFactura refunds when the sale is not saved.
    ''' </summary>
    Public Class paypertic

        ''' <summary>Set only by tests: charges are approved while it is True.</summary>
        Public Shared Property ApruebaPagos As Boolean = False

        ''' <summary>The notification of a charge: its id and status.</summary>
        Public Class notificacion_pago
            Public Property id As String
            Public Property status As String
        End Class

        ''' <summary>
        ''' Charges the payment of the invoice; True when approved, with its notification added to
        ''' pagos.
        ''' </summary>
        Public Shared Function RealizarPagoDeFactura(ByVal fac As factura, ByVal pg As pago, ByRef pagos As List(Of notificacion_pago)) As Boolean
            If Not ApruebaPagos Then
                MessageBox.Show("El pago por PagoTIC no fue aprobado.", "PagoTIC", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Dim n As New notificacion_pago With {.id = "PT-" & DateTime.Now.ToString("yyyyMMddHHmmssfff"), .status = "approved"}
            pagos.Add(n)
            pg.PagoCuenta.nro_referencia = n.id
            pg.PagoCuenta.fechahora = ClsMain.FechaHora
            Return True
        End Function

        ''' <summary>Refunds the approved charges of a sale that was not saved.</summary>
        Public Shared Sub RealizarDevolucionPagoFactura(ByVal fac As factura, ByVal pagos As List(Of notificacion_pago))
            For Each n In pagos.Where(Function(x) x.status = "approved")
                n.status = "refunded"
            Next
        End Sub
    End Class
End Namespace
