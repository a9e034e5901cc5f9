Namespace Global.modEntities
    Public Class caracteristica
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
