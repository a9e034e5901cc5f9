Namespace Global.modStock
    Public Class ClsProductoStkExt
    End Class
End Namespace
