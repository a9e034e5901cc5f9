Namespace Global.modStock
    Public Class ClsRubro
    End Class
End Namespace
