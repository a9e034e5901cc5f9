Namespace Global.modComunicacion
    Public Class ClsTarea
    End Class
End Namespace
