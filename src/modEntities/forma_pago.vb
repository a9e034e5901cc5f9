Namespace Global.modEntities
    Public Class forma_pago
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
