Namespace Global.modEntities
    Public Class orden_pago
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
