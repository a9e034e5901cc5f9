Namespace Global.modPermisos
    Public Class ClsPermisos
    End Class
End Namespace
