Namespace Global.modEntities
    Public Class proveedor
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
