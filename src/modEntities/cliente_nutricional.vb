Namespace Global.modEntities
    Public Class cliente_nutricional
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
