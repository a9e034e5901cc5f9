Namespace Global.modEntities
    Public Class punto
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
