Namespace Global.modEntities
    Public Class notificacion_receptor
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
