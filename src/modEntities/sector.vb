Namespace Global.modEntities
    Public Class sector
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
