Namespace Global.modEntities
    Public Class criterio_busqueda
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
