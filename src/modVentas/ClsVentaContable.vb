Namespace Global.modVentas
    Public Class ClsVentaContable
    End Class
End Namespace
