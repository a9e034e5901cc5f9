Namespace Global.modVentas
    Public Class ClsFacturaVta
    End Class
End Namespace
