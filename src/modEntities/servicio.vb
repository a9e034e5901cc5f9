Namespace Global.modEntities
    Public Class servicio
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
