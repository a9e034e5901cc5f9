Namespace Global.modCompras
    Public Class Cfg_RemitosProveedor
    End Class
End Namespace
