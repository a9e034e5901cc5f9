Namespace Global.modStock
    Public Class npProductoExistencia
    End Class
End Namespace
