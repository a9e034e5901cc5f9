Namespace Global.modEntities
    Public Class comunicacion_estado
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
