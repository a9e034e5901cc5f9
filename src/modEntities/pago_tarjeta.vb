Namespace Global.modEntities
    Public Class pago_tarjeta
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
