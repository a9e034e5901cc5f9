Namespace Global.modEntities
    Public Class cliente_cliente_cat
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
