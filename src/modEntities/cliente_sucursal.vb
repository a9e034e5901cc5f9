Namespace Global.modEntities
    Public Class cliente_sucursal
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
