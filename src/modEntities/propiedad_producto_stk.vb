Namespace Global.modEntities
    Public Class propiedad_producto_stk
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
