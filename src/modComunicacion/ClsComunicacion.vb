Namespace Global.modComunicacion
    Public Class ClsComunicacion
    End Class
End Namespace
