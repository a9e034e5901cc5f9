Namespace Global.modTesoreria
    Public Class ClsAnticipos
    End Class
End Namespace
