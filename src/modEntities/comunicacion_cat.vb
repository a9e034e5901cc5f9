Namespace Global.modEntities
    Public Class comunicacion_cat
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
