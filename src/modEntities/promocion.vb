Namespace Global.modEntities
    Public Class promocion
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
