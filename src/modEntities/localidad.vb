Namespace Global.modEntities
    Public Class localidad
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
