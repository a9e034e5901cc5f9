Namespace Global.modEntities
    Public Class producto_cantidad
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
