Namespace Global.modEntities
    Public Class proceso
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
