Namespace Global.modWebServices
    ''' <summary>
    ''' STAND-IN for the MercadoPago QR payment gateway, which is not reached from here: a charge
    ''' is answered NOT approved ("rejected", with msgError saying so), so a sale paid by QR stops
    ''' with the invoice screen's message. Only a test's own call may make it approve, by setting
    ''' ApruebaPagos (which nothing in the program sets); then the charge is "approved" with a local
    ''' id, and DevolverPago marks an approved charge "refunded".
    ''' </summary>
    Public Class mp_pago

        ''' <summary>Set only by tests: charges are approved while it is True.</summary>
        Public Shared Property ApruebaPagos As Boolean = False

        ''' <summary>The charges made and refunded, in order (for tests to look at).</summary>
        Public Shared ReadOnly Property Historial As New List(Of mercadopago_responseJson)

        Public Shared Function GenerarOrdenPago(ByVal fac As factura, ByVal importe As Decimal, ByRef msgError As String) As mercadopago_responseJson
            Dim r As New mercadopago_responseJson With {.Id = "QR-" & DateTime.Now.ToString("yyyyMMddHHmmssfff"), .TransactionAmount = importe,
                                                        .ExternalReference = fac.tipo & " " & fac.nro_factura}
            If ApruebaPagos Then
                r.Status = "approved"
                r.StatusDetail = "accredited"
                msgError = ""
            Else
                r.Status = "rejected"
                r.StatusDetail = "cc_rejected_other_reason"
                msgError = "El pago por QR no fue aprobado."
            End If
            Historial.Add(r)
            Return r
        End Function

        ''' <summary>Refunds an approved charge (its status becomes "refunded").</summary>
        Public Shared Sub DevolverPago(ByVal respuesta As mercadopago_responseJson)
            If respuesta IsNot Nothing AndAlso respuesta.Status = "approved" Then
                respuesta.Status = "refunded"
                Historial.Add(New mercadopago_responseJson With {.Id = respuesta.Id, .Status = "refunded", .TransactionAmount = respuesta.TransactionAmount,
                                                                 .ExternalReference = respuesta.ExternalReference})
            End If
        End Sub
    End Class
End Namespace
