Namespace Global.modEntities
    Public Class material
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
