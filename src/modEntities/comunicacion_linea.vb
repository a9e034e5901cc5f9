Namespace Global.modEntities
    Public Class comunicacion_linea
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
