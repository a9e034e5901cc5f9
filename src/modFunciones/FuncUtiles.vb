Namespace Global.modFunciones
    Public Module FuncUtiles
    End Module
End Namespace
