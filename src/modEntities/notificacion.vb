Namespace Global.modEntities
    Public Class notificacion
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
