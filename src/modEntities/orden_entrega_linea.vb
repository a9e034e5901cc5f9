Namespace Global.modEntities
    Public Class orden_entrega_linea
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
