Namespace Global.modEstilos
    Public Class ClsEstilo
    End Class
End Namespace
