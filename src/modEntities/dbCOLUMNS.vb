Namespace Global.modEntities
    Public Class dbCOLUMNS
    End Class
End Namespace
