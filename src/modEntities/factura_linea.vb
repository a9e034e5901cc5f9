Namespace Global.modEntities
    Public Class factura_linea
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
