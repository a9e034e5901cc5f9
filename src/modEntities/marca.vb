Namespace Global.modEntities
    Public Class marca
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
