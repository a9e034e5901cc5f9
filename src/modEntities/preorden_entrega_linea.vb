Namespace Global.modEntities
    Public Class preorden_entrega_linea
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
