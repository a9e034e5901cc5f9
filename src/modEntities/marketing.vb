Namespace Global.modEntities
    Public Class marketing
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
