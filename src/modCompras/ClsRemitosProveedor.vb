Namespace Global.modCompras
    Public Class ClsRemitosProveedor
    End Class
End Namespace
