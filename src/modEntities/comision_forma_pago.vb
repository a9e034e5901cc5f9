Namespace Global.modEntities
    Public Class comision_forma_pago
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
