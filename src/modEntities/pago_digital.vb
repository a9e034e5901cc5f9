Namespace Global.modEntities
    Public Class pago_digital
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
