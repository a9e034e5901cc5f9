Namespace Global.modImagenes
    Public Class ClsImagenFoto
    End Class
End Namespace
