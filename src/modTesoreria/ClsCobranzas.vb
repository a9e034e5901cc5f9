Namespace Global.modTesoreria
    Public Class ClsCobranzas
    End Class
End Namespace
