Namespace Global.modEntities
    Public Class propiedad
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
