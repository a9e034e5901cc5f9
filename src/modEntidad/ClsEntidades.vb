Namespace Global.modEntidad
    Public Class ClsEntidades
    End Class
End Namespace
