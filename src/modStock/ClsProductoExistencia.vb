Namespace Global.modStock
    Public Class ClsProductoExistencia
    End Class
End Namespace
