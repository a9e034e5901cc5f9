Namespace Global.modEntities
    Public Class factura
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
