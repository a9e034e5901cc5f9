Namespace Global.modEntities
    Public Class entidad
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
