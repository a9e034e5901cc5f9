Namespace Global.modEntities
    Public Class cliente_categoria
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
