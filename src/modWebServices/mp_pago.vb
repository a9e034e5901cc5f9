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

        Public Shared Function GenerarOrdenPago(ByVal fac As factura, ByVal importe As Decimal, ByRef msgError As String) As mercadopago_responseJson
            Dim r As New mercadopago_responseJson With {.Id = "QR-" & DateTime.Now.ToString("yyyyMMddHHmmssfff")}
            If ApruebaPagos Then
                r.Status = "approved"
                msgError = ""
            Else
                r.Status = "rejected"
                msgError = "El pago por QR no fue aprobado."
            End If
            Return r
        End Function

        ''' <summary>Refunds an approved charge (its status becomes "refunded").</summary>
        Public Shared Sub DevolverPago(ByVal respuesta As mercadopago_responseJson)
            If respuesta IsNot Nothing AndAlso respuesta.Status = "approved" Then respuesta.Status = "refunded"
        End Sub
    End Class
End Namespace
