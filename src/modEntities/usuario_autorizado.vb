Namespace Global.modEntities
    Public Class usuario_autorizado
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
