Namespace Global.modEntities
    Public Class movimiento_cantidad
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
