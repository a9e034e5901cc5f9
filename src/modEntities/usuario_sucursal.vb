Namespace Global.modEntities
    Public Class usuario_sucursal
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
