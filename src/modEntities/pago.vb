Namespace Global.modEntities
    Public Class pago
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
