Namespace Global.modEntities
    Public Class promocion_linea
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
