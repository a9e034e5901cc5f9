Namespace Global.modEntities
    Public Class cliente
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
