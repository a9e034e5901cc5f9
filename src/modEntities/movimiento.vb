Namespace Global.modEntities
    Public Class movimiento
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
