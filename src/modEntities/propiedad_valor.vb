Namespace Global.modEntities
    Public Class propiedad_valor
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
