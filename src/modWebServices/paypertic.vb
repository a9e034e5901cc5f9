Namespace Global.modWebServices
    Public Class paypertic
        Public Class notificacion_pago
        End Class
    End Class
End Namespace
