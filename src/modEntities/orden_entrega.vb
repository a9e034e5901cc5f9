Namespace Global.modEntities
    Public Class orden_entrega
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
