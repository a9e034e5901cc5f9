Namespace Global.modEntities
    Public Class movimiento_comprobante
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
