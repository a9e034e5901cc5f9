Namespace Global.modEntities
    Public Class pedido
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
