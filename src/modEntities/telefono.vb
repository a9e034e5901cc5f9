Namespace Global.modEntities
    Public Class telefono
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
