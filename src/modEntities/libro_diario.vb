Namespace Global.modEntities
    Public Class libro_diario
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
