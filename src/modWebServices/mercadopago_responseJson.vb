Namespace Global.modWebServices
    ''' <summary>
    ''' Part of the STAND-IN for the MercadoPago QR payment gateway (mp_pago): the answer to a
    ''' charge, its id and its status ("approved", "rejected", "refunded").
    ''' </summary>
    Public Class mercadopago_responseJson
        Public Property Id As String
        Public Property Status As String
    End Class
End Namespace
