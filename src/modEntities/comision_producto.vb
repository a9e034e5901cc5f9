Namespace Global.modEntities
    Public Class comision_producto
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
