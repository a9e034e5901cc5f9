Namespace Global.modWebServices
    ''' <summary>
    ''' The answer of a MercadoPago QR charge (see mp_pago, a stand-in): its id, its status
    ''' ("approved", "rejected", "refunded", …) and the detail of that status.
    ''' </summary>
    Public Class mercadopago_responseJson
        Public Property Id As String
        Public Property Status As String
        Public Property StatusDetail As String
        Public Property TransactionAmount As Decimal
        Public Property ExternalReference As String
    End Class
End Namespace
