Namespace Global.modEntities
    Public Class propiedad_producto
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
