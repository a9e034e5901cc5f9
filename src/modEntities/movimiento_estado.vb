Namespace Global.modEntities
    Public Class movimiento_estado
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
