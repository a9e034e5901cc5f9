Namespace Global.modImagenes
    Public Class ClsFoto
    End Class
End Namespace
