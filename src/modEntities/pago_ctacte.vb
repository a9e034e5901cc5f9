Namespace Global.modEntities
    Public Class pago_ctacte
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
