Namespace Global.modCompras
    Public Class ClsFacturaCompraCantidad
    End Class
End Namespace
