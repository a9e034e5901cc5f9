Namespace Global.modTesoreria
    Public Class ClsPagosProveedores
    End Class
End Namespace
