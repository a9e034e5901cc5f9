Namespace Global.modStock
    Public Class ClsRemito
    End Class
End Namespace
