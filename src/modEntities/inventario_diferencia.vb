Namespace Global.modEntities
    Public Class inventario_diferencia
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
