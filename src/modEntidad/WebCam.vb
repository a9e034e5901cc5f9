Namespace Global.modEntidad
    Public Class WebCam
    End Class
End Namespace
