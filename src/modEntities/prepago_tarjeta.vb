Namespace Global.modEntities
    Public Class prepago_tarjeta
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
