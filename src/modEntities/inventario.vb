Namespace Global.modEntities
    Public Class inventario
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
