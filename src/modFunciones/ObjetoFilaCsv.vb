Namespace Global.modFunciones
    Public Class ObjetoFilaCsv
    End Class
End Namespace
