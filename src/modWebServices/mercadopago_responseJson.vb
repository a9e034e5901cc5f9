Namespace Global.modWebServices
    Public Class mercadopago_responseJson
    End Class
End Namespace
