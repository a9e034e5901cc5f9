Namespace Global.modEntities
    Public Class comunicacion
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
