Namespace Global.modEntities
    Public Class cfg_Configuracion
    End Class
End Namespace
