Namespace Global.modEntities
    Public Class producto
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
