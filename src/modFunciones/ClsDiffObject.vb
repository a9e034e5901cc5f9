Namespace Global.modFunciones
    Public Class ClsDiffObject
    End Class
End Namespace
