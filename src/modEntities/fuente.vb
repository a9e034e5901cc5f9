Namespace Global.modEntities
    Public Class fuente
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
