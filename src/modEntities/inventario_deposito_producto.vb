Namespace Global.modEntities
    Public Class inventario_deposito_producto
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
