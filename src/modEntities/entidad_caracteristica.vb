Namespace Global.modEntities
    Public Class entidad_caracteristica
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
